<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class oFmOpi
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public WithEvents oPbApply As System.Windows.Forms.Button
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents oTxFolder As System.Windows.Forms.TextBox
    Public WithEvents oTxSpd As System.Windows.Forms.TextBox
    Public WithEvents oTm As System.Windows.Forms.Timer
    Public WithEvents _oPbTable_5 As System.Windows.Forms.Button
    Public WithEvents _oPbTable_4 As System.Windows.Forms.Button
    Public WithEvents _oPbTable_2 As System.Windows.Forms.Button
    Public WithEvents _oPbTable_1 As System.Windows.Forms.Button
    Public WithEvents oTxSpeed As System.Windows.Forms.TextBox
    Public WithEvents _oPbTable_0 As System.Windows.Forms.Button
    Public WithEvents _oPbTable_3 As System.Windows.Forms.Button
    Public WithEvents oPbStp As System.Windows.Forms.Button
    Public WithEvents oPbCut As System.Windows.Forms.Button
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Public WithEvents oLbStp As System.Windows.Forms.Label
    Public WithEvents oLbCut As System.Windows.Forms.Label
    Public WithEvents oLbSpd As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents oPbTable As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(oFmOpi))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.oPbApply = New System.Windows.Forms.Button
        Me.oTxFolder = New System.Windows.Forms.TextBox
        Me.oTxSpd = New System.Windows.Forms.TextBox
        Me.oTm = New System.Windows.Forms.Timer(Me.components)
        Me._oPbTable_5 = New System.Windows.Forms.Button
        Me._oPbTable_4 = New System.Windows.Forms.Button
        Me._oPbTable_2 = New System.Windows.Forms.Button
        Me._oPbTable_1 = New System.Windows.Forms.Button
        Me.oTxSpeed = New System.Windows.Forms.TextBox
        Me._oPbTable_0 = New System.Windows.Forms.Button
        Me._oPbTable_3 = New System.Windows.Forms.Button
        Me.oPbStp = New System.Windows.Forms.Button
        Me.oPbCut = New System.Windows.Forms.Button
        Me._Label1_1 = New System.Windows.Forms.Label
        Me._Label1_0 = New System.Windows.Forms.Label
        Me.oLbStp = New System.Windows.Forms.Label
        Me.oLbCut = New System.Windows.Forms.Label
        Me.oLbSpd = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.oPbTable = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.oPbTable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'oPbApply
        '
        Me.oPbApply.BackColor = System.Drawing.SystemColors.Control
        Me.oPbApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.oPbApply.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.oPbApply.ForeColor = System.Drawing.SystemColors.ControlText
        Me.oPbApply.Location = New System.Drawing.Point(704, 36)
        Me.oPbApply.Name = "oPbApply"
        Me.oPbApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.oPbApply.Size = New System.Drawing.Size(49, 19)
        Me.oPbApply.TabIndex = 15
        Me.oPbApply.Text = "Apply"
        '
        'oTxFolder
        '
        Me.oTxFolder.AcceptsReturn = True
        Me.oTxFolder.AutoSize = False
        Me.oTxFolder.BackColor = System.Drawing.SystemColors.Window
        Me.oTxFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.oTxFolder.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.oTxFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.oTxFolder.Location = New System.Drawing.Point(592, 9)
        Me.oTxFolder.MaxLength = 0
        Me.oTxFolder.Name = "oTxFolder"
        Me.oTxFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.oTxFolder.Size = New System.Drawing.Size(161, 24)
        Me.oTxFolder.TabIndex = 14
        Me.oTxFolder.Text = ""
        '
        'oTxSpd
        '
        Me.oTxSpd.AcceptsReturn = True
        Me.oTxSpd.AutoSize = False
        Me.oTxSpd.BackColor = System.Drawing.SystemColors.Control
        Me.oTxSpd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.oTxSpd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.oTxSpd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.oTxSpd.Location = New System.Drawing.Point(528, 90)
        Me.oTxSpd.MaxLength = 0
        Me.oTxSpd.Name = "oTxSpd"
        Me.oTxSpd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.oTxSpd.Size = New System.Drawing.Size(49, 20)
        Me.oTxSpd.TabIndex = 13
        Me.oTxSpd.Text = "100"
        '
        'oTm
        '
        Me.oTm.Interval = 50
        '
        '_oPbTable_5
        '
        Me._oPbTable_5.BackColor = System.Drawing.SystemColors.Control
        Me._oPbTable_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._oPbTable_5.Enabled = False
        Me._oPbTable_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._oPbTable_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.oPbTable.SetIndex(Me._oPbTable_5, CType(5, Short))
        Me._oPbTable_5.Location = New System.Drawing.Point(16, 81)
        Me._oPbTable_5.Name = "_oPbTable_5"
        Me._oPbTable_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._oPbTable_5.Size = New System.Drawing.Size(49, 33)
        Me._oPbTable_5.TabIndex = 9
        Me._oPbTable_5.Text = "<----"
        '
        '_oPbTable_4
        '
        Me._oPbTable_4.BackColor = System.Drawing.SystemColors.Control
        Me._oPbTable_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._oPbTable_4.Enabled = False
        Me._oPbTable_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._oPbTable_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.oPbTable.SetIndex(Me._oPbTable_4, CType(4, Short))
        Me._oPbTable_4.Location = New System.Drawing.Point(72, 81)
        Me._oPbTable_4.Name = "_oPbTable_4"
        Me._oPbTable_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._oPbTable_4.Size = New System.Drawing.Size(41, 33)
        Me._oPbTable_4.TabIndex = 8
        Me._oPbTable_4.Text = "<----"
        '
        '_oPbTable_2
        '
        Me._oPbTable_2.BackColor = System.Drawing.SystemColors.Control
        Me._oPbTable_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._oPbTable_2.Enabled = False
        Me._oPbTable_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._oPbTable_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.oPbTable.SetIndex(Me._oPbTable_2, CType(2, Short))
        Me._oPbTable_2.Location = New System.Drawing.Point(400, 81)
        Me._oPbTable_2.Name = "_oPbTable_2"
        Me._oPbTable_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._oPbTable_2.Size = New System.Drawing.Size(49, 33)
        Me._oPbTable_2.TabIndex = 7
        Me._oPbTable_2.Text = "------>"
        '
        '_oPbTable_1
        '
        Me._oPbTable_1.BackColor = System.Drawing.SystemColors.Control
        Me._oPbTable_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._oPbTable_1.Enabled = False
        Me._oPbTable_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._oPbTable_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.oPbTable.SetIndex(Me._oPbTable_1, CType(1, Short))
        Me._oPbTable_1.Location = New System.Drawing.Point(352, 81)
        Me._oPbTable_1.Name = "_oPbTable_1"
        Me._oPbTable_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._oPbTable_1.Size = New System.Drawing.Size(41, 33)
        Me._oPbTable_1.TabIndex = 6
        Me._oPbTable_1.Text = "--->"
        '
        'oTxSpeed
        '
        Me.oTxSpeed.AcceptsReturn = True
        Me.oTxSpeed.AutoSize = False
        Me.oTxSpeed.BackColor = System.Drawing.Color.Cyan
        Me.oTxSpeed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.oTxSpeed.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.oTxSpeed.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.oTxSpeed.ForeColor = System.Drawing.SystemColors.WindowText
        Me.oTxSpeed.Location = New System.Drawing.Point(356, 294)
        Me.oTxSpeed.MaxLength = 0
        Me.oTxSpeed.Name = "oTxSpeed"
        Me.oTxSpeed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.oTxSpeed.Size = New System.Drawing.Size(49, 19)
        Me.oTxSpeed.TabIndex = 5
        Me.oTxSpeed.Text = "22"
        '
        '_oPbTable_0
        '
        Me._oPbTable_0.BackColor = System.Drawing.SystemColors.Control
        Me._oPbTable_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._oPbTable_0.Enabled = False
        Me._oPbTable_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._oPbTable_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.oPbTable.SetIndex(Me._oPbTable_0, CType(0, Short))
        Me._oPbTable_0.Location = New System.Drawing.Point(312, 81)
        Me._oPbTable_0.Name = "_oPbTable_0"
        Me._oPbTable_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._oPbTable_0.Size = New System.Drawing.Size(33, 33)
        Me._oPbTable_0.TabIndex = 0
        Me._oPbTable_0.Text = "->"
        '
        '_oPbTable_3
        '
        Me._oPbTable_3.BackColor = System.Drawing.SystemColors.Control
        Me._oPbTable_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._oPbTable_3.Enabled = False
        Me._oPbTable_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._oPbTable_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.oPbTable.SetIndex(Me._oPbTable_3, CType(3, Short))
        Me._oPbTable_3.Location = New System.Drawing.Point(120, 81)
        Me._oPbTable_3.Name = "_oPbTable_3"
        Me._oPbTable_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._oPbTable_3.Size = New System.Drawing.Size(33, 33)
        Me._oPbTable_3.TabIndex = 1
        Me._oPbTable_3.Text = "<-"
        '
        'oPbStp
        '
        Me.oPbStp.BackColor = System.Drawing.SystemColors.Control
        Me.oPbStp.Cursor = System.Windows.Forms.Cursors.Default
        Me.oPbStp.Enabled = False
        Me.oPbStp.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.oPbStp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.oPbStp.Location = New System.Drawing.Point(160, 72)
        Me.oPbStp.Name = "oPbStp"
        Me.oPbStp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.oPbStp.Size = New System.Drawing.Size(145, 51)
        Me.oPbStp.TabIndex = 3
        Me.oPbStp.Text = "Emergency Stop"
        '
        'oPbCut
        '
        Me.oPbCut.BackColor = System.Drawing.SystemColors.Control
        Me.oPbCut.Cursor = System.Windows.Forms.Cursors.Default
        Me.oPbCut.Enabled = False
        Me.oPbCut.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.oPbCut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.oPbCut.Location = New System.Drawing.Point(176, 18)
        Me.oPbCut.Name = "oPbCut"
        Me.oPbCut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.oPbCut.Size = New System.Drawing.Size(97, 33)
        Me.oPbCut.TabIndex = 2
        Me.oPbCut.Text = " Cut"
        '
        '_Label1_1
        '
        Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.SetIndex(Me._Label1_1, CType(1, Short))
        Me._Label1_1.Location = New System.Drawing.Point(544, 9)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(41, 19)
        Me._Label1_1.TabIndex = 17
        Me._Label1_1.Text = "path"
        Me._Label1_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_0
        '
        Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.SetIndex(Me._Label1_0, CType(0, Short))
        Me._Label1_0.Location = New System.Drawing.Point(584, 90)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(49, 19)
        Me._Label1_0.TabIndex = 16
        Me._Label1_0.Text = "speed"
        '
        'oLbStp
        '
        Me.oLbStp.BackColor = System.Drawing.SystemColors.Control
        Me.oLbStp.Cursor = System.Windows.Forms.Cursors.Default
        Me.oLbStp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.oLbStp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.oLbStp.Location = New System.Drawing.Point(472, 54)
        Me.oLbStp.Name = "oLbStp"
        Me.oLbStp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.oLbStp.Size = New System.Drawing.Size(49, 19)
        Me.oLbStp.TabIndex = 12
        Me.oLbStp.Text = "Label1"
        '
        'oLbCut
        '
        Me.oLbCut.BackColor = System.Drawing.SystemColors.Control
        Me.oLbCut.Cursor = System.Windows.Forms.Cursors.Default
        Me.oLbCut.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.oLbCut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.oLbCut.Location = New System.Drawing.Point(472, 18)
        Me.oLbCut.Name = "oLbCut"
        Me.oLbCut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.oLbCut.Size = New System.Drawing.Size(49, 19)
        Me.oLbCut.TabIndex = 11
        Me.oLbCut.Text = "Label1"
        '
        'oLbSpd
        '
        Me.oLbSpd.BackColor = System.Drawing.SystemColors.Control
        Me.oLbSpd.Cursor = System.Windows.Forms.Cursors.Default
        Me.oLbSpd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.oLbSpd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.oLbSpd.Location = New System.Drawing.Point(472, 90)
        Me.oLbSpd.Name = "oLbSpd"
        Me.oLbSpd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.oLbSpd.Size = New System.Drawing.Size(49, 19)
        Me.oLbSpd.TabIndex = 10
        Me.oLbSpd.Text = "Label1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(300, 298)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(72, 18)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Table Speed"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'oFmOpi
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(774, 150)
        Me.Controls.Add(Me.oPbApply)
        Me.Controls.Add(Me.oTxFolder)
        Me.Controls.Add(Me.oTxSpd)
        Me.Controls.Add(Me.oTxSpeed)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me._oPbTable_5)
        Me.Controls.Add(Me._oPbTable_4)
        Me.Controls.Add(Me._oPbTable_2)
        Me.Controls.Add(Me._oPbTable_1)
        Me.Controls.Add(Me._oPbTable_0)
        Me.Controls.Add(Me._oPbTable_3)
        Me.Controls.Add(Me.oPbStp)
        Me.Controls.Add(Me.oPbCut)
        Me.Controls.Add(Me._Label1_1)
        Me.Controls.Add(Me._Label1_0)
        Me.Controls.Add(Me.oLbStp)
        Me.Controls.Add(Me.oLbCut)
        Me.Controls.Add(Me.oLbSpd)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Times New Roman", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(71, 122)
        Me.Name = "oFmOpi"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "8 Inch Shear - Operator's Window"
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.oPbTable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
