''' <summary>
''' Stand-in for AxMSComctlLib.AxSlider, the ActiveX common controls' slider: there is no COM here,
''' so a WinForms TrackBar does the slider's work, upright as the form sizes it.
''' </summary>
Public Class AxSlider
	Inherits System.Windows.Forms.TrackBar

	Public Sub New()
		Orientation = System.Windows.Forms.Orientation.Vertical
	End Sub

	''' <summary>
	''' The ActiveX control's saved state: held only, as the TrackBar keeps its own.
	''' </summary>
	Public Property OcxState As System.Windows.Forms.AxHost.State

End Class
