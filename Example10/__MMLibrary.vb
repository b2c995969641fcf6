Imports System.Runtime.InteropServices

''' <summary>
''' Carries the MMLibrary result code, with the DLL's own text for it as the message.
''' </summary>
Public Class MMVbException
	Inherits ApplicationException

	''' <summary>
	''' The raw nonzero code, so callers can compare it with library constants such as
	''' MMLIBRARY_MEMORY_ALREADY_MAPPED.
	''' </summary>
	Public errorCode As Integer

	Public Sub New(ByVal ec As Integer)
		MyBase.New(MMTranslateErrorCode(ec))
		errorCode = ec
	End Sub

	' Declarations
	Private Declare Function MMTranslateErrorCode Lib "MMLibrary.dll" (ByVal errorCode As Integer) As String
End Class

''' <summary>
''' Gives typed access to one location inside a named mapped area: the base address of the area
''' plus the offset given to the constructor.
''' </summary>
Public Class MMVb
	' MMLibrary errors.
	Const MMLIBRARY_MEMORY_ALREADY_MAPPED As Integer = &HEF24002D

	' Lock constants.
	Const MirMem_EXCLUSIVE_LOCK As Integer = 1
	''' <summary>
	''' Passed to MMLock as the lock mode. Readers take the shared lock and writers take the
	''' exclusive lock.
	''' </summary>
	Const MirMem_SHARED_LOCK As Integer = 2
	Const MirMem_UNLOCK As Integer = 3

	' Declare Private variables.
	Private memoryAddr As Integer
	''' <summary>
	''' Locks always act on the base of the area, not on the offset address, so every wrapper on
	''' the same area uses the same lock numbers.
	''' </summary>
	Private memoryBaseAddr As Integer
	''' <summary>
	''' A value of -1 means no locking. Any other value, including 0, makes the array and
	''' structure accessors lock.
	''' </summary>
	Private lockNumber As Integer = -1
	Private lockTimeout As Integer = 10000

	' Function declarations.
	Private Declare Function MMLock Lib "MMLibrary.dll" (ByVal memoryArea As Integer, ByVal lockNumber As Byte, _
		ByVal lockMode As Byte, ByVal timeout As Integer) As Integer

	''' <summary>
	''' Called once per process, through the shared initialized flag.
	''' </summary>
	Private Declare Function MMInit Lib "MMLibrary.dll" (ByVal i As Integer) As Integer

	Private Declare Function MMMap Lib "MMLibrary.dll" (ByVal memName As String, ByVal flag As Integer, _
		ByRef addr As Integer, ByRef size As UInteger) As Integer

	Private Declare Function MMTranslateErrorCode Lib "MMLibrary.dll" _
		(ByVal errorCode As Integer) As String

	' Memory copy declarations.
	Private Declare Function MMCopyVRI Lib "MMLibrary.dll" Alias "MMCopy" _
		(ByVal src As Integer, ByRef dest As Integer, ByVal bytes As Integer) As Integer
	''' <summary>
	''' These are all the same MMCopy entry point, declared with different parameter types. The
	''' ByVal Integer side is an address in the mapping, and the ByRef side is the managed
	''' variable.
	''' </summary>
	Private Declare Function MMCopyRIV Lib "MMLibrary.dll" Alias "MMCopy" _
		(ByRef src As Integer, ByVal dest As Integer, ByVal bytes As Integer) As Integer
	Private Declare Function MMCopyVRS Lib "MMLibrary.dll" Alias "MMCopy" _
		(ByVal src As Integer, ByRef dest As Single, ByVal bytes As Integer) As Integer
	Private Declare Function MMCopyRSV Lib "MMLibrary.dll" Alias "MMCopy" _
		(ByRef src As Single, ByVal dest As Integer, ByVal bytes As Integer) As Integer
	Private Declare Function MMCopyVRD Lib "MMLibrary.dll" Alias "MMCopy" _
		(ByVal src As Integer, ByRef dest As Double, ByVal bytes As Integer) As Integer
	Private Declare Function MMCopyRDV Lib "MMLibrary.dll" Alias "MMCopy" _
		(ByRef src As Double, ByVal dest As Integer, ByVal bytes As Integer) As Integer
	Private Declare Function MMCopyVRL Lib "MMLibrary.dll" Alias "MMCopy" _
		(ByVal src As Integer, ByRef dest As Long, ByVal bytes As Integer) As Integer
	Private Declare Function MMCopyRLV Lib "MMLibrary.dll" Alias "MMCopy" _
		(ByRef src As Long, ByVal dest As Integer, ByVal bytes As Integer) As Integer
	Private Declare Function MMCopyRV Lib "MMLibrary.dll" Alias "MMCopy" _
		(ByRef src As Object, ByVal dest As Integer, ByVal bytes As Integer) As Integer

	' Memory library has been initialized.
	Private Shared initialized As Boolean = False
	''' <summary>
	''' Layout at memoryAddr: a count of Marshal.SizeOf(Long) = 8 bytes, then the values. For
	''' example, 3 doubles take 8 + 3 * 8 = 32 bytes.
	''' </summary>
	Property dblArray() As Double()
		Get
			Dim retVal() As Double	' Return variable.
			Dim numValues As Long	' Number of elements in array in memory.
			Dim result As Integer	' Lock result.

			' Need to lock during both access of counter element and array data.
			If (lockNumber <> -1) Then
				result = MMLock(memoryBaseAddr, lockNumber, MirMem_SHARED_LOCK, lockTimeout)	' Shared lock.
				' MMLock returns 0 on success. Any nonzero code counts as True here and is
				' thrown.
				If (result) Then							' Check for failed lock.
					Throw New MMVbException(result)		' Throw exception.
				End If
			End If

			MMCopyVRL(memoryAddr, numValues, Marshal.SizeOf(numValues))	' Copy number of values from index 0.
			' When the count is 0, the bounds are 0 To -1, which gives an empty array. The
			' guard below then keeps retVal(0) from being touched.
			ReDim retVal(0 To numValues - 1)					' Reserve space for new values.
			If (numValues > 0) Then
				' Element 0 is passed by reference so that one copy fills the following
				' elements as well.
				MMCopyVRD(memoryAddr + Marshal.SizeOf(numValues), retVal(0), numValues * Marshal.SizeOf(retVal(0)))
			End If
			If (lockNumber <> -1) Then
				result = MMLock(memoryBaseAddr, lockNumber, MirMem_UNLOCK, lockTimeout)	' Unlock.
				If (result) Then							' Check for failed lock.
					Throw New MMVbException(result)		' Throw exception.
				End If
			End If
			dblArray = retVal						' Copy returned values.
		End Get
		Set(ByVal Value As Double())
			Dim numValues As Long	' Number of elements in array.
			Dim result As Integer	' Lock result.

			' Value must not be Nothing. An empty array writes a count of 0 and no data.
			numValues = Value.Length		' Number of values in the array.

			' Need to lock during both access of counter element and array data.
			' Need to use exclusive lock to ensure coherencey of data.
			If (lockNumber <> -1) Then
				result = MMLock(memoryBaseAddr, lockNumber, MirMem_EXCLUSIVE_LOCK, lockTimeout)	' Exclusive lock.
				If (result) Then							' Check for failed lock.
					Throw New MMVbException(result)		' Throw exception.
				End If
			End If

			' The count and the values are written under the same exclusive lock, so a locked
			' reader never sees a new count with old data.
			MMCopyRLV(numValues, memoryAddr, Marshal.SizeOf(numValues))	' Copy number of values into index 0.
			If (numValues > 0) Then
				MMCopyRDV(Value(0), memoryAddr + Marshal.SizeOf(numValues), numValues * Marshal.SizeOf(Value(0)))	' Copy the values.
			End If
			If (lockNumber <> -1) Then
				result = MMLock(memoryBaseAddr, lockNumber, MirMem_UNLOCK, lockTimeout)	' Unlock.
				If (result) Then							' Check for failed lock.
					Throw New MMVbException(result)		' Throw exception.
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Reads a structure whose layout is taken from the runtime type of str, so str must
	''' already hold an instance of that type.
	''' </summary>
	Sub getStruct(ByRef str As Object)
		Dim result As Integer
		Dim structType As Type

		If (lockNumber <> -1) Then
			result = MMLock(memoryBaseAddr, lockNumber, MirMem_SHARED_LOCK, lockTimeout)	' Shared lock.
			If (result <> 0) Then							' Check for failed lock.
				Throw New MMVbException(result)				' Throw exception.
			End If
		End If

		structType = str.GetType
		' Replaces str with a new instance, which is why the parameter is ByRef.
		Try
			str = Marshal.PtrToStructure(New IntPtr(memoryAddr), structType)
		Catch
			' A type that cannot be marshalled must not leave the lock held.
			If (lockNumber <> -1) Then MMLock(memoryBaseAddr, lockNumber, MirMem_UNLOCK, lockTimeout)
			Throw
		End Try

		If (lockNumber <> -1) Then
			result = MMLock(memoryBaseAddr, lockNumber, MirMem_UNLOCK, lockTimeout)	' Unlock.
			If (result <> 0) Then							' Check for failed lock.
				Throw New MMVbException(result)				' Throw exception.
			End If
		End If
	End Sub
	''' <summary>
	''' Writes str, using the marshalled layout of its type, at memoryAddr under an exclusive
	''' lock.
	''' </summary>
	Sub setStruct(ByRef str As Object)
		Dim result As Integer

		If (lockNumber <> -1) Then
			result = MMLock(memoryBaseAddr, lockNumber, MirMem_EXCLUSIVE_LOCK, lockTimeout)	' Exclusive lock.
			If (result <> 0) Then							' Check for failed lock.
				Throw New MMVbException(result)				' Throw exception.
			End If
		End If

		' With False, the marshaler does not free anything that the destination held before.
		Try
			Marshal.StructureToPtr(str, New IntPtr(memoryAddr), False)
		Catch
			' A type that cannot be marshalled must not leave the lock held.
			If (lockNumber <> -1) Then MMLock(memoryBaseAddr, lockNumber, MirMem_UNLOCK, lockTimeout)
			Throw
		End Try

		If (lockNumber <> -1) Then
			result = MMLock(memoryBaseAddr, lockNumber, MirMem_UNLOCK, lockTimeout)	' Unlock.
			If (result <> 0) Then							' Check for failed lock.
				Throw New MMVbException(result)				' Throw exception.
			End If
		End If
	End Sub
	''' <summary>
	''' The scalar accessors make one copy and never call MMLock, whatever lock number was
	''' given.
	''' </summary>
	Property dbl() As Double
		Get
			Dim retVal As Double

			MMCopyVRD(memoryAddr, retVal, Marshal.SizeOf(retVal))
			dbl = retVal
		End Get
		Set(ByVal Value As Double)
			MMCopyRDV(Value, memoryAddr, Marshal.SizeOf(Value))
		End Set
	End Property

	''' <summary>
	''' Same layout as dblArray, with an 8-byte count followed by 4-byte Single values.
	''' </summary>
	Property sinArray() As Single()
		Get
			Dim retVal() As Single	' Return variable.
			Dim numValues As Long	' Number of elements in array in memory.
			Dim result As Integer	' Lock result.

			' Need to lock during both access of counter element and array data.
			If (lockNumber <> -1) Then
				result = MMLock(memoryBaseAddr, lockNumber, MirMem_SHARED_LOCK, lockTimeout)	' Shared lock.
				If (result) Then							' Check for failed lock.
					Throw New MMVbException(result)		' Throw exception.
				End If
			End If

			MMCopyVRL(memoryAddr, numValues, Marshal.SizeOf(numValues))	' Copy number of values from index 0.
			ReDim retVal(0 To numValues - 1)					' Reserve space for new values.
			If (numValues > 0) Then
				MMCopyVRS(memoryAddr + Marshal.SizeOf(numValues), retVal(0), numValues * Marshal.SizeOf(retVal(0)))
			End If
			If (lockNumber <> -1) Then
				result = MMLock(memoryBaseAddr, lockNumber, MirMem_UNLOCK, lockTimeout)	' Unlock.
				If (result) Then							' Check for failed lock.
					Throw New MMVbException(result)		' Throw exception.
				End If
			End If
			sinArray = retVal						' Copy returned values.
		End Get
		Set(ByVal Value As Single())
			Dim numValues As Long	' Number of elements in array.
			Dim result As Integer	' Lock result.

			numValues = Value.Length		' Number of values in the array.

			' Need to lock during both access of counter element and array data.
			' Need to use exclusive lock to ensure coherencey of data.
			If (lockNumber <> -1) Then
				result = MMLock(memoryBaseAddr, lockNumber, MirMem_EXCLUSIVE_LOCK, lockTimeout)	' Exclusive lock.
				If (result) Then							' Check for failed lock.
					Throw New MMVbException(result)		' Throw exception.
				End If
			End If

			MMCopyRLV(numValues, memoryAddr, Marshal.SizeOf(numValues))	' Copy number of values into index 0.
			If (numValues > 0) Then
				MMCopyRSV(Value(0), memoryAddr + Marshal.SizeOf(numValues), numValues * Marshal.SizeOf(Value(0)))	' Copy the values.
			End If
			If (lockNumber <> -1) Then
				result = MMLock(memoryBaseAddr, lockNumber, MirMem_UNLOCK, lockTimeout)	' Unlock.
				If (result) Then							' Check for failed lock.
					Throw New MMVbException(result)		' Throw exception.
				End If
			End If
		End Set
	End Property
	Property sin() As Single
		Get
			Dim retVal As Single

			MMCopyVRS(memoryAddr, retVal, Marshal.SizeOf(retVal))
			sin = retVal
		End Get
		Set(ByVal Value As Single)
			MMCopyRSV(Value, memoryAddr, Marshal.SizeOf(Value))
		End Set
	End Property

	''' <summary>
	''' Same layout as dblArray, with an 8-byte count followed by 4-byte Integer values.
	''' </summary>
	Property intArray() As Integer()
		Get
			Dim retVal() As Integer	' Return variable.
			Dim numValues As Long	' Number of elements in array in memory.
			Dim result As Integer	' Lock result.

			' Need to lock during both access of counter element and array data.
			If (lockNumber <> -1) Then
				result = MMLock(memoryBaseAddr, lockNumber, MirMem_SHARED_LOCK, lockTimeout)	' Shared lock.
				If (result) Then							' Check for failed lock.
					Throw New MMVbException(result)		' Throw exception.
				End If
			End If

			MMCopyVRL(memoryAddr, numValues, Marshal.SizeOf(numValues))	' Copy number of values from index 0.
			ReDim retVal(0 To numValues - 1)					' Reserve space for new values.
			If (numValues > 0) Then
				MMCopyVRI(memoryAddr + Marshal.SizeOf(numValues), retVal(0), numValues * Marshal.SizeOf(retVal(0)))
			End If
			If (lockNumber <> -1) Then
				result = MMLock(memoryBaseAddr, lockNumber, MirMem_UNLOCK, lockTimeout)	' Unlock.
				If (result) Then							' Check for failed lock.
					Throw New MMVbException(result)		' Throw exception.
				End If
			End If
			intArray = retVal						' Copy returned values.
		End Get
		Set(ByVal Value As Integer())
			Dim numValues As Long	' Number of elements in array.
			Dim result As Integer	' Lock result.

			numValues = Value.Length		' Number of values in the array.

			' Need to lock during both access of counter element and array data.
			' Need to use exclusive lock to ensure coherencey of data.
			If (lockNumber <> -1) Then
				result = MMLock(memoryBaseAddr, lockNumber, MirMem_EXCLUSIVE_LOCK, lockTimeout)	' Exclusive lock.
				If (result) Then							' Check for failed lock.
					Throw New MMVbException(result)		' Throw exception.
				End If
			End If

			MMCopyRLV(numValues, memoryAddr, Marshal.SizeOf(numValues))	' Copy number of values into index 0.
			If (numValues > 0) Then
				MMCopyRIV(Value(0), memoryAddr + Marshal.SizeOf(numValues), numValues * Marshal.SizeOf(Value(0)))	' Copy the values.
			End If
			If (lockNumber <> -1) Then
				result = MMLock(memoryBaseAddr, lockNumber, MirMem_UNLOCK, lockTimeout)	' Unlock.
				If (result) Then							' Check for failed lock.
					Throw New MMVbException(result)		' Throw exception.
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' One 4-byte Integer at memoryAddr, read and written without a lock.
	''' </summary>
	Property int() As Integer
		Get
			Dim retVal As Integer

			MMCopyVRI(memoryAddr, retVal, Marshal.SizeOf(retVal))
			int = retVal
		End Get
		Set(ByVal Value As Integer)
			MMCopyRIV(Value, memoryAddr, Marshal.SizeOf(Value))
		End Set
	End Property


	' Class constructor.
	Public Sub New(ByVal memName As String, ByVal offset As Integer, _
				Optional ByVal lock As Integer = -1, Optional ByVal lockTime As Integer = 10000)
		' Declare local variables.
		Dim baseAddr As Integer
		Dim result As Integer	' Result code.

		' Initialize MMLibrary DLL.
		If (initialized = False) Then		' Ensure this is the first instance of the class.
			result = MMInit(0)						' Initialize memory mapping library.
			If (result) Then						' Check for failed initialization.
				Throw New MMVbException(result)	' Throw exception.
			End If
			initialized = True
		End If

		' Map memory region.
		Dim dummy As UInteger
		' The flag passed is 0. The size returned by the call is not used.
		result = MMMap(memName, 0, baseAddr, dummy)	' Map Memory.
		' The already-mapped code is accepted as success, so more than one wrapper can be
		' created on the same name.
		If (result = 0) Or (result = MMLIBRARY_MEMORY_ALREADY_MAPPED) Then	' Check for successful mapping.
			' set pointer to the right location
			memoryAddr = baseAddr + offset			' Set memory address to base address plus offset.
			' Kept apart from memoryAddr because MMLock needs the start of the area.
			memoryBaseAddr = baseAddr					' Set base address for lock number.
		Else
			Throw New MMVbException(result)		' throw exception
		End If

		' Check lock.
		If (lock <> -1) Then
			' Set lock parameters.
			Me.lockNumber = lock
			' lockTime is only stored when a lock number is given. Otherwise the timeout stays
			' at 10000.
			Me.lockTimeout = lockTime
		End If
	End Sub
End Class
