' Appends a channel's power changes to its block's "Power vs Time" CSV, but only when saving is
' enabled for that block. On first use it creates the file with a block line, a column header and
' a row at time zero. Each change is then written as two rows 0.01 minute apart, so a plot shows a
' vertical step. Values are in watts, or otherwise in volts from (power × NomImp) ^ 0.5. File
' number 19 is opened and closed within each call.
Option Strict Off
Option Explicit On
Imports System
Imports System.Data.OleDb
Imports System.Net.Sockets
Imports System.Security.Cryptography
Partial Friend Class PTMainForm
	Inherits System.Windows.Forms.Form
	
	Public Sub SavePwrProfile(ByVal chnn As Short, ByVal OldPower As Single, ByRef TurningOn As Boolean)
		Dim NewPower As String
		Dim TestPoint As String
		Dim WritePwr As Boolean
		Dim WritePwrZero As Boolean
		
		Try
            ' TurningOn sets the step direction: turning on steps from 0 up to the new level, and
            ' turning off steps from the new level down to 0.
            If TurningOn Then
                WritePwrZero = False
                WritePwr = True
            Else
                WritePwr = False
                WritePwrZero = True
            End If
			
			If PT.SavePowerProfile(PT.Block(chnn)) Then
				
				If Not My.Computer.FileSystem.FileExists(DataStoreRoot & "\PT Data\" & Trim(PT.BlockName(PT.Block(chnn))) & "-Power vs Time.csv") Then
                    FileOpen(19, DataStoreRoot & "\PT Data\" & Trim(PT.BlockName(PT.Block(chnn))) & "-Power vs Time.csv", OpenMode.Output)
                    PrintLine(19, "Block = " & PT.BlockName(PT.Block(chnn)))
                    PrintLine(19, "Time(" & PT.TestTimeUnits(PT.Block(chnn)) & ")," & PT.PowerUnits(PT.Block(chnn)))
                    
                    If PT.PowerUnits(PT.Block(chnn)) = "Watts" Then
                        PrintLine(19, "0.00," & CStr(PT.InitPower(PT.Block(chnn))))
                    Else
                        ' For units other than watts, power becomes voltage, e.g. InitPower 50
                        ' with NomImp 8 gives (50*8)^0.5 = 20.00.
                        PrintLine(19, "0.00," & Format((PT.InitPower(PT.Block(chnn)) * PT.NomImp(PT.Block(chnn))) ^ 0.5, "0.00"))
                    End If
                Else
                    FileOpen(19, DataStoreRoot & "\PT Data\" & Trim(PT.BlockName(PT.Block(chnn))) & "-Power vs Time.csv", OpenMode.Append)
                End If
				
				
				If PT.PowerUnits(PT.Block(chnn)) = "Watts" Then
					NewPower = Format(PT.CurrentPowerLevel(PT.Block(chnn)), "0.00")
					TestPoint = Format(OldPower, "0.00")
				Else
					NewPower = Format(PT.Voltage(chnn), "0.00")
					TestPoint = Format((OldPower * PT.NomImp(PT.Block(chnn))) ^ 0.5, "0.00")
				End If
				
                ' No step rows are written until the channel's TimerPointNum exceeds 1.
                If PT.TimerPointNum(chnn) > 1 Then
                    If WritePwrZero Then
                        PrintLine(19, Format(CurrentTestTimeInMins(chnn) * PT.TimeUnitsMult(PT.Block(chnn)), "0.000") & "," & NewPower)
                        ' Time is minutes multiplied by TimeUnitsMult, so 10 minutes with
                        ' multiplier 60 gives the rows 600.000 and 600.600.
                        PrintLine(19, Format((CurrentTestTimeInMins(chnn) + 0.01) * PT.TimeUnitsMult(PT.Block(chnn)), "0.000") & "," & Format(0, "0.00"))
                    ElseIf WritePwr Then
                        PrintLine(19, Format(CurrentTestTimeInMins(chnn) * PT.TimeUnitsMult(PT.Block(chnn)), "0.000") & "," & Format(0, "0.00"))
                        PrintLine(19, Format((CurrentTestTimeInMins(chnn) + 0.01) * PT.TimeUnitsMult(PT.Block(chnn)), "0.000") & "," & NewPower)
                    Else
                        If TestPoint <> NewPower Then
                            If Not PT.UseDutyCycle(PT.Block(chnn)) Then
                                PrintLine(19, Format(CurrentTestTimeInMins(chnn) * PT.TimeUnitsMult(PT.Block(chnn)), "0.000") & "," & TestPoint)
                                PrintLine(19, Format((CurrentTestTimeInMins(chnn) + 0.01) * PT.TimeUnitsMult(PT.Block(chnn)), "0.000") & "," & NewPower)
                            End If
                        End If
                    End If
                End If
				
				FileClose(19)
			End If
		Catch 
			LogError("Error SavePwrProfile Error = " & ErrorToString(), True, chnn + 1, PT.Block(chnn))
			' File 19 is closed on the error path as well, so the next call can open it again.
			FileClose(19)
			
		End Try
		
	End Sub

End Class
