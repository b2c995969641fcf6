' Implements a Windows form that jogs a table target speed and counts stop and cut button clicks
' in the shared umOpi record, passing it to SetOpi after each change. The Apply button passes the
' folder text to init before enabling the timer. On each tick the timer calls GetOpi and GetSim
' with umOpi and umSim, then updates the labels and button enable states from those two records.
' It shows a VB6-style default instance through DefInstance.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class oFmOpi
	Inherits System.Windows.Forms.Form
	Private Shared m_vb6FormDefInstance As oFmOpi
	Private Shared m_InitializingDefInstance As Boolean
	Private umOpi As oMdDic.utOpi
	Private umSim As oMdDic.utSim
	
	<STAThread()> Public Shared Sub Main()
		System.Windows.Forms.Application.Run(New oFmOpi())
	End Sub
	
	Public Sub New()
		MyBase.New()
		' A new form becomes the default instance only when none exists, either because
		' DefInstance is building it or because this type declares the entry point; errors in that
		' check are ignored.
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	
	Public Shared Property DefInstance() As oFmOpi
		Get
			' A disposed default form is replaced; the flag makes the constructor adopt the new
			' form as default.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New oFmOpi()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As oFmOpi)
			m_vb6FormDefInstance = Value
		End Set
	End Property
	
	Private Sub oFmOpi_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Appends the file major version, e.g. major 3 gives " - - - Rev 3".
		Me.Text = Me.Text & " - - - Rev " & VB6.Format(FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).FileMajorPart, "0")
	End Sub
	
	Private Sub oPbApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles oPbApply.Click
		init(oTxFolder.Text)
		' Polling starts only after init has run with the folder.
		oTm.Enabled = True
	End Sub
	
	Private Sub oPbTable_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles oPbTable.MouseDown
		' The button index picks fraction and sign of the typed speed: with "50", index 1 gives 15
		' and index 4 gives -15; non-numeric text gives 0.
		Select Case oPbTable.GetIndex(eventSender)
			Case 0
				umOpi.rTabSpdTar = 0.1 * Val(oTxSpd.Text)
			Case 1
				umOpi.rTabSpdTar = 0.3 * Val(oTxSpd.Text)
			Case 2
				umOpi.rTabSpdTar = 1 * Val(oTxSpd.Text)
			Case 3
				umOpi.rTabSpdTar = -0.1 * Val(oTxSpd.Text)
			Case 4
				umOpi.rTabSpdTar = -0.3 * Val(oTxSpd.Text)
			Case 5
				umOpi.rTabSpdTar = -1! * Val(oTxSpd.Text)
			Case Else
				umOpi.rTabSpdTar = 0
		End Select
		
		SetOpi(umOpi)
		
		
		
	End Sub
	
	Private Sub oPbTable_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles oPbTable.MouseUp
		' The target is cleared on release, so motion lasts only while a button is held.
		umOpi.rTabSpdTar = 0
		SetOpi(umOpi)
	End Sub
	
	Private Sub oPbStp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles oPbStp.Click
		' Each click bumps the counter, wrapping from 32000 to 0.
		If umOpi.iStpEmgTou < 32000 Then
			umOpi.iStpEmgTou = umOpi.iStpEmgTou + 1
		Else
			umOpi.iStpEmgTou = 0
		End If
		SetOpi(umOpi)
	End Sub
	
	Private Sub oPbCut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles oPbCut.Click
		If umOpi.iCutReqTou < 32000 Then
			umOpi.iCutReqTou = umOpi.iCutReqTou + 1
		Else
			umOpi.iCutReqTou = 0
		End If
		SetOpi(umOpi)
	End Sub
	

	
	Private Sub oTm_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles oTm.Tick
		
		' Both records are refreshed before smShowButtons reads them.
		GetOpi(umOpi)
		GetSim(umSim)
		
		smShowButtons()
		
	End Sub
	
	Private Sub smShowButtons()
		oLbSpd.Text = Str(umOpi.rTabSpdTar)
		oLbCut.Text = Str(umOpi.iCutReqTou)
		oLbStp.Text = Str(umOpi.iStpEmgTou)
		
		' Table buttons are enabled only while both rShrSpdMea and rShrAngMea are zero.
		If umSim.rShrSpdMea = 0 And umSim.rShrAngMea = 0 Then
			oPbTable(0).Enabled = True
			oPbTable(1).Enabled = True
			oPbTable(2).Enabled = True
			oPbTable(3).Enabled = True
			oPbTable(4).Enabled = True
			oPbTable(5).Enabled = True
		Else
			oPbTable(0).Enabled = False
			oPbTable(1).Enabled = False
			oPbTable(2).Enabled = False
			oPbTable(3).Enabled = False
			oPbTable(4).Enabled = False
			oPbTable(5).Enabled = False
		End If
		
		' Cut is enabled only while rTabSpdMea is zero.
		If umSim.rTabSpdMea = 0 Then
			oPbCut.Enabled = True
		Else
			oPbCut.Enabled = False
		End If
		
		oPbStp.Enabled = True
		
		
	End Sub
	
	
End Class
