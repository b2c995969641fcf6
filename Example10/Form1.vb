Public Class Form1
    Inherits System.Windows.Forms.Form

    Private mapping As MMVb

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Lock number 0 turns locking on. The slider starts at the value already in shared memory,
        ' and any mapping failure ends the program.
        Try
            ' Try to instanciate mapping class.
            mapping = New MMVb("512KFilt", 0, 0)

            ' Set initial scroll bar value.
            AxSlider1.Value = mapping.int

        Catch ex As MMVbException
            ' Exception thrown.
            MsgBox(ex.Message)
            End
        End Try
    End Sub

    Private Sub AxSlider1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxSlider1.Scroll

        ' Every scroll event writes the new position at once, so other programs see each step.
        Try
            ' Set global shared memory value from scroll bar.
            mapping.int = AxSlider1.Value
        Catch ex As MMVbException
            ' Exception thrown.
            MsgBox(ex.Message)
            End
        End Try
	End Sub

End Class
