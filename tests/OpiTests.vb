''' <summary>
''' Tests that drive oFmOpi through its buttons and timer and check them against the data
''' dictionary: what the window writes to the operator's record, how it shows that record, and which
''' buttons the shear's record enables. The tests read and write through oMdDic's module-wide
''' folder, which Applied points at a new directory before each test.
''' </summary>
Public Class OpiTests

	Private Shared Function Started() As oFmOpi
		Dim f As New oFmOpi()
		f.Show()
		Return f
	End Function

	' Started, with a new folder applied and the timer's first tick seen.
	Private Shared Function Applied() As oFmOpi
		Dim f As oFmOpi = Started()
		' A new GUID folder under temp keeps each test's records apart, so a record not yet
		' written reads as zeros.
		f.oTxFolder.Text = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
		f.oPbApply.PerformClick()
		' Pump gives up after five seconds, so a timer that never ticks shows up as a failed
		' assert rather than a hang.
		Pump(Function() f.oPbStp.Enabled)
		Return f
	End Function

	Private Shared Sub Pump(ByVal done As Func(Of Boolean))
		Dim stopAt As Date = Now.AddSeconds(5)
		Do Until done() OrElse Now > stopAt
			' DoEvents runs the form's timer and messages on this thread between checks.
			Application.DoEvents()
			Threading.Thread.Sleep(10)
		Loop
	End Sub

	Private Shared Function Opi() As oMdDic.utOpi
		' The function's own name is the ByRef target, so GetOpi fills the return value directly.
		GetOpi(Opi)
	End Function

	Private Shared Sub Mouse(ByVal b As Button, ByVal handler As String)
		' The handlers are protected, so reflection raises a left-button press at (5, 5) without a
		' real pointer.
		GetType(Control).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(b, New Object() {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
	End Sub

	<Fact> Public Sub StartShowsTheTitleWithTheRevAndEveryButtonDisabled()
		Using f As oFmOpi = Started()
			Assert.Equal("8 Inch Shear - Operator's Window - - - Rev 1", f.Text)
			Assert.NotNull(f.Icon)
			Assert.False(f.oPbCut.Enabled Or f.oPbStp.Enabled Or Enumerable.Range(0, 6).Any(Function(i) f.oPbTable(i).Enabled))
		End Using
	End Sub

	<Fact> Public Sub ApplyMakesTheFolderAndTheTimerShowsTheOperatorRecord()
		Using f As oFmOpi = Applied()
			Assert.True(Directory.Exists(f.oTxFolder.Text))
			SetOpi(New oMdDic.utOpi With {.rTabSpdTar = 2.5, .iStpEmgTou = 3, .iCutReqTou = 7})
			' The labels put a leading space before non-negative numbers: 7 shows as " 7".
			Pump(Function() f.oLbCut.Text = " 7")
			Assert.Equal(" 2.5", f.oLbSpd.Text)
			Assert.Equal(" 7", f.oLbCut.Text)
			Assert.Equal(" 3", f.oLbStp.Text)
		End Using
	End Sub

	<Fact> Public Sub EachTableButtonWritesItsTargetWhileHeldAndZeroOnRelease()
		' Buttons 0 to 5 in order: three forward speeds, then the same three speeds in reverse.
		Dim expected() As Single = {10, 30, 100, -10, -30, -100}
		Using f As oFmOpi = Applied()
			For i As Short = 0 To 5
				Mouse(f.oPbTable(i), "OnMouseDown")
				Assert.Equal(expected(i), Opi().rTabSpdTar)
				Mouse(f.oPbTable(i), "OnMouseUp")
				Assert.Equal(0.0F, Opi().rTabSpdTar)
			Next
		End Using
	End Sub

	<Fact> Public Sub SpeedTextThatValCannotReadGivesZero()
		Using f As oFmOpi = Applied()
			Mouse(f.oPbTable(2), "OnMouseDown")
			Assert.Equal(100.0F, Opi().rTabSpdTar)
			f.oTxSpd.Text = "fast"
			' Val reads "fast" as 0, so the same button now writes 0 instead of 100.
			Mouse(f.oPbTable(2), "OnMouseDown")
			Assert.Equal(0.0F, Opi().rTabSpdTar)
		End Using
	End Sub

	<Fact> Public Sub EachCutPressCountsUp()
		Using f As oFmOpi = Applied()
			f.oPbCut.PerformClick()
			f.oPbCut.PerformClick()
			Assert.Equal(2S, Opi().iCutReqTou)
		End Using
	End Sub

	<Fact> Public Sub EachStopPressCountsUp()
		Using f As oFmOpi = Applied()
			f.oPbStp.PerformClick()
			f.oPbStp.PerformClick()
			Assert.Equal(2S, Opi().iStpEmgTou)
		End Using
	End Sub

	<Fact> Public Sub CountsWrapToZeroAfter32000()
		Using f As oFmOpi = Applied()
			SetOpi(New oMdDic.utOpi With {.iStpEmgTou = 32000, .iCutReqTou = 32000})
			' Wait until the form shows 32000, so the presses count up from the written value; the
			' next step, 32001, wraps to 0.
			Pump(Function() f.oLbCut.Text = " 32000")
			f.oPbCut.PerformClick()
			f.oPbStp.PerformClick()
			Assert.Equal(0S, Opi().iCutReqTou)
			Assert.Equal(0S, Opi().iStpEmgTou)
		End Using
	End Sub

	<Fact> Public Sub InterlocksFollowTheShearsRecord()
		Using f As oFmOpi = Applied()
			Dim jog As Func(Of Boolean) = Function() Enumerable.Range(0, 6).All(Function(i) f.oPbTable(i).Enabled)
			Dim noJog As Func(Of Boolean) = Function() Enumerable.Range(0, 6).All(Function(i) Not f.oPbTable(i).Enabled)

			' A moving table with a still shear allows jogging and stop but not cut; a shear
			' turning at 360 with angle 18 allows cut and stop but not jogging; all zeros allow
			' everything; a nonzero angle alone blocks jogging.
			SetSim(New oMdDic.utSim With {.rTabSpdMea = 5})
			Pump(Function() Not f.oPbCut.Enabled)
			Assert.True(jog() And f.oPbStp.Enabled And Not f.oPbCut.Enabled)

			SetSim(New oMdDic.utSim With {.rShrSpdMea = 360, .rShrAngMea = 18})
			Pump(Function() f.oPbCut.Enabled)
			Assert.True(noJog() And f.oPbStp.Enabled And f.oPbCut.Enabled)

			SetSim(New oMdDic.utSim)
			Pump(jog)
			Assert.True(jog() And f.oPbStp.Enabled And f.oPbCut.Enabled)

			SetSim(New oMdDic.utSim With {.rShrAngMea = 90})
			Pump(noJog)
			Assert.True(noJog())
		End Using
	End Sub

End Class
