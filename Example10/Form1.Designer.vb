Partial Public Class Form1

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents AxSlider1 As AxMSComctlLib.AxSlider
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
		Me.AxSlider1 = New AxMSComctlLib.AxSlider
		CType(Me.AxSlider1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'AxSlider1
		'
		Me.AxSlider1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.AxSlider1.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.AxSlider1.Location = New System.Drawing.Point(8, 8)
		Me.AxSlider1.Name = "AxSlider1"
		Me.AxSlider1.OcxState = CType(resources.GetObject("AxSlider1.OcxState"), System.Windows.Forms.AxHost.State)
		Me.AxSlider1.Size = New System.Drawing.Size(34, 472)
		Me.AxSlider1.TabIndex = 0
		'
		'Form1
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(104, 493)
		Me.Controls.Add(Me.AxSlider1)
		Me.Name = "Form1"
		Me.Text = "Form1"
		CType(Me.AxSlider1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
