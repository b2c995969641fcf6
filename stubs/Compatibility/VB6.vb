' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility), which is not to
' be had here: only the members that the upgraded forms call.
Namespace VB6

	Public Module Support

		Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
			Return Strings.Format(Expression, Style)
		End Function

	End Module

	''' <summary>
	''' What the control arrays share: the controls by their index.
	''' </summary>
	Public MustInherit Class BaseControlArray
		Inherits Component
		Implements ISupportInitialize

		Protected ReadOnly mControls As New Dictionary(Of Short, Control)

		Public Sub New(ByVal Container As IContainer)
			Container.Add(Me)
		End Sub

		Public Sub BeginInit() Implements ISupportInitialize.BeginInit
		End Sub

		Public Sub EndInit() Implements ISupportInitialize.EndInit
		End Sub

	End Class

	Public Class LabelArray
		Inherits BaseControlArray

		Public Sub New(ByVal Container As IContainer)
			MyBase.New(Container)
		End Sub

		Public Sub SetIndex(ByVal o As Label, ByVal Index As Short)
			mControls(Index) = o
		End Sub

	End Class

	''' <summary>
	''' Raises MouseDown and MouseUp whenever one of its buttons raises its own, with that button
	''' as the sender.
	''' </summary>
	Public Class ButtonArray
		Inherits BaseControlArray

		Public Event MouseDown As MouseEventHandler
		Public Event MouseUp As MouseEventHandler

		Public Sub New(ByVal Container As IContainer)
			MyBase.New(Container)
		End Sub

		Public Sub SetIndex(ByVal o As Button, ByVal Index As Short)
			mControls(Index) = o
			AddHandler o.MouseDown, Sub(sender As Object, e As MouseEventArgs) RaiseEvent MouseDown(sender, e)
			AddHandler o.MouseUp, Sub(sender As Object, e As MouseEventArgs) RaiseEvent MouseUp(sender, e)
		End Sub

		Public Function GetIndex(ByVal o As Button) As Short
			Return mControls.First(Function(p) p.Value Is o).Key
		End Function

		Default Public ReadOnly Property Item(ByVal Index As Short) As Button
			Get
				Return mControls(Index)
			End Get
		End Property

	End Class

End Namespace
