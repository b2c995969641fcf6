Option Strict Off
Option Explicit On
''' <summary>
''' The data dictionary: the operator's record and the shear's record, one file each in the folder
''' given to init, so that the window and the shear's program exchange them. Both open the files
''' shared, so neither locks the other out. A record never written reads as zeros.
''' </summary>
Module oMdDic
	Public Structure utOpi
		Dim rTabSpdTar As Single
		Dim iStpEmgTou As Short
		Dim iCutReqTou As Short
	End Structure
	
	Public Structure utSim
		Dim rTabSpdMea As Single
		Dim rShrSpdMea As Single
		Dim rShrAngMea As Single
	End Structure
	
	Private smFolder As String
	
	Public Sub init(ByVal sFolder As String)
		System.IO.Directory.CreateDirectory(sFolder)
		smFolder = sFolder
	End Sub
	
	Public Sub GetOpi(ByRef ut As utOpi)
		With smRead("Opi.dat", 8)
			ut.rTabSpdTar = .ReadSingle()
			ut.iStpEmgTou = .ReadInt16()
			ut.iCutReqTou = .ReadInt16()
		End With
	End Sub
	
	' The file's buffer sends the whole record out in one write at Close, so a reader never sees
	' half of it.
	Public Sub SetOpi(ByRef ut As utOpi)
		With New System.IO.BinaryWriter(smOpen("Opi.dat"))
			.Write(ut.rTabSpdTar)
			.Write(ut.iStpEmgTou)
			.Write(ut.iCutReqTou)
			.Close()
		End With
	End Sub
	
	Public Sub GetSim(ByRef ut As utSim)
		With smRead("Sim.dat", 12)
			ut.rTabSpdMea = .ReadSingle()
			ut.rShrSpdMea = .ReadSingle()
			ut.rShrAngMea = .ReadSingle()
		End With
	End Sub
	
	Public Sub SetSim(ByRef ut As utSim)
		With New System.IO.BinaryWriter(smOpen("Sim.dat"))
			.Write(ut.rTabSpdMea)
			.Write(ut.rShrSpdMea)
			.Write(ut.rShrAngMea)
			.Close()
		End With
	End Sub
	
	' Reads the record's bytes, zeros past the end of a shorter file.
	Private Function smRead(ByVal sName As String, ByVal iLen As Integer) As System.IO.BinaryReader
		Dim ab(iLen - 1) As Byte
		Using fs As System.IO.FileStream = smOpen(sName)
			fs.Read(ab, 0, iLen)
		End Using
		smRead = New System.IO.BinaryReader(New System.IO.MemoryStream(ab))
	End Function
	
	Private Function smOpen(ByVal sName As String) As System.IO.FileStream
		smOpen = New System.IO.FileStream(System.IO.Path.Combine(smFolder, sName), System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.ReadWrite, System.IO.FileShare.ReadWrite)
	End Function
End Module
