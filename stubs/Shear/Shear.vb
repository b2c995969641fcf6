Option Strict Off
Option Explicit On
''' <summary>
''' Stand-in for the 8 inch shear itself, a device that is not here: every 50 ms it reads the
''' operator's record from the data dictionary in the folder given as its argument and writes the
''' shear's record. The table's speed follows the target; each new cut count runs one stroke, the
''' angle rising to a full turn over a second; each new stop count ends a running stroke at once.
''' </summary>
Module Shear
	Const iStrokeTicks As Integer = 20
	
	Sub Main(ByVal args() As String)
		Dim umOpi As oMdDic.utOpi
		Dim umSim As oMdDic.utSim
		Dim umLast As oMdDic.utSim
		Dim iTick As Integer ' tick of the running stroke, 0 when there is none
		
		init(args(0))
		GetOpi(umOpi)
		Dim iCutReqTou As Short = umOpi.iCutReqTou
		Dim iStpEmgTou As Short = umOpi.iStpEmgTou
		Do
			GetOpi(umOpi)
			If umOpi.iCutReqTou <> iCutReqTou Then
				iCutReqTou = umOpi.iCutReqTou
				iTick = 1
			End If
			If umOpi.iStpEmgTou <> iStpEmgTou Then
				iStpEmgTou = umOpi.iStpEmgTou
				iTick = 0
			End If
			
			umSim.rTabSpdMea = umOpi.rTabSpdTar
			If iTick > 0 Then
				umSim.rShrSpdMea = 360
				umSim.rShrAngMea = 360 * iTick / iStrokeTicks
				iTick = (iTick + 1) Mod (iStrokeTicks + 1)
			Else
				umSim.rShrSpdMea = 0
				umSim.rShrAngMea = 0
			End If
			SetSim(umSim)
			
			If Not umSim.Equals(umLast) Then
				Console.WriteLine("table speed {0}  shear speed {1}  angle {2}", umSim.rTabSpdMea, umSim.rShrSpdMea, umSim.rShrAngMea)
				umLast = umSim
			End If
			System.Threading.Thread.Sleep(50)
		Loop
	End Sub
End Module
