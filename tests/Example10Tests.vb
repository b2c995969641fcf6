''' <summary>
''' Tests that mappings opened on the same area name see each other's writes, at the offsets and
''' locks they are given, and that Form1's slider starts from and writes back to the 512KFilt area.
''' Failures surface as MMVbException, carrying a message and an error code.
''' </summary>
Public Class Example10Tests

	''' <summary>
	''' Sequential layout fixes the field order, i then d, so the bytes setStruct writes line up
	''' with the ones getStruct reads.
	''' </summary>
	<StructLayout(LayoutKind.Sequential)> Public Structure Pair
		Dim i As Integer
		Dim d As Double
	End Structure

	Private Shared Function Started() As Form1
		Dim f As New Form1()
		' Show runs the form's load code, which the slider tests need before they read
		' AxSlider1.Value.
		f.Show()
		Return f
	End Function

	<Fact> Public Sub StartSetsTheSliderToTheValueInTheArea()
		Dim area As New MMVb("512KFilt", 0)
		area.int = 7
		Using f As Form1 = Started()
			Assert.Equal(7, f.AxSlider1.Value)
		End Using
	End Sub

	<Fact> Public Sub ScrollWritesTheValueThatAnotherMappingReads()
		Dim other As New MMVb("512KFilt", 0)
		other.int = 9
		Using f As Form1 = Started()
			f.AxSlider1.Value = 4
			' Setting Value does not raise Scroll, so the protected OnScroll is invoked by
			' reflection, as a user drag would, to make the form write the value.
			GetType(TrackBar).GetMethod("OnScroll", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.AxSlider1, New Object() {EventArgs.Empty})
			Assert.Equal(4, other.int)
		End Using
	End Sub

	<Fact> Public Sub ScalarsStandAtBasePlusOffset()
		Dim atBase As New MMVb("Scalars", 0)
		' A second mapping 8 bytes past the first; the final assert shows that writes through it
		' leave the int at base unchanged.
		Dim atOffset As New MMVb("Scalars", 8)
		atBase.int = 1
		atOffset.int = 2
		Assert.Equal(1, atBase.int)
		Assert.Equal(2, atOffset.int)
		atOffset.sin = 1.5F
		Assert.Equal(1.5F, atOffset.sin)
		atOffset.dbl = 2.25
		Assert.Equal(2.25, atOffset.dbl)
		Assert.Equal(1, atBase.int)
	End Sub

	<Fact> Public Sub ArraysRoundTripUnderTheLock()
		Dim m As New MMVb("Arrays", 0, 0)
		For Each values As Integer() In New Integer()() {New Integer() {1, -2, 3}, New Integer() {4}}
			m.intArray = values
			' The count fills all 8 bytes, so another program reads it whole.
			Assert.Equal(CLng(values.Length), BitConverter.DoubleToInt64Bits(New MMVb("Arrays", 0).dbl))
			' A fresh mapping reads the array back, so both the count and the elements come from
			' the area and not from m.
			Assert.Equal(values, New MMVb("Arrays", 0, 0).intArray)
		Next
		m.sinArray = New Single() {1.5F, -2.5F}
		Assert.Equal(New Single() {1.5F, -2.5F}, m.sinArray)
		m.dblArray = New Double() {0.25, 1.0E+100, -3}
		Assert.Equal(New Double() {0.25, 1.0E+100, -3}, m.dblArray)
		' Writing an empty array stores a count of zero, which reads back as empty.
		m.dblArray = New Double() {}
		Assert.Empty(m.dblArray)
	End Sub

	<Fact> Public Sub StructureRoundTripsUnderTheLock()
		Dim m As New MMVb("Structs", 16, 1)
		m.setStruct(New Pair With {.i = 5, .d = -0.5})
		' read is boxed as Object, so Assert.Equal compares the filled Pair with the expected one
		' field by field.
		Dim read As Object = New Pair
		m.getStruct(read)
		Assert.Equal(New Pair With {.i = 5, .d = -0.5}, read)
	End Sub

	<Fact> Public Sub FailuresThrowTheLibrarysTextAndCode()
		' A name containing slashes cannot be mapped.
		Dim ex As MMVbException = Assert.Throws(Of MMVbException)(Function() New MMVb("no/such/area", 0))
		Assert.Equal("The memory area could not be mapped.", ex.Message)
		Assert.Equal(&HEF240001, ex.errorCode)

		' Another holder of lock 2 on the area keeps the reader out past its timeout.
		Dim m As New MMVb("Locked", 0, 2, 50)
		Using holder As New FileStream("/dev/shm/Locked", FileMode.Open)
			' Locking the byte at position 2 is how the holder takes lock 2; m's 50 timeout
			' expires while it is held.
			holder.Lock(2, 1)
			ex = Assert.Throws(Of MMVbException)(Function() m.intArray)
			Assert.Equal("The lock was not had within the timeout.", ex.Message)
			holder.Unlock(2, 1)
		End Using
		' Once the lock is released the read goes through, and the array, never written, reads
		' back empty.
		Assert.Empty(m.intArray)
	End Sub

End Class
