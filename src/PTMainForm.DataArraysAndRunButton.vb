' Grows the shared per-channel sample arrays, writes block logs at intervals, tracks the
' auto-reset deadline and drives the multi-purpose Run button. XData, YData and VData are always
' resized together, with about 100 spare points past a channel's current timer point, so later
' samples fit without a resize on every point. The Run button's caption serves as its state: a
' click either stops all blocks, restores the setup, starts a test and sets the reset deadline, or
' cancels autostart. TimeToReset compares the clock against the deadline that is set when a test
' starts.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Threading
Imports System.IO.Ports
Imports Microsoft.Win32
Imports System.Management
Imports System.Net.Mail

Partial Friend Class PTMainForm
	Inherits System.Windows.Forms.Form
    Friend WithEvents Y3 As System.Windows.Forms.PictureBox
    Friend WithEvents ErrBtn As System.Windows.Forms.Button
	Public WithEvents SSTab2 As System.Windows.Forms.TabControl
    Friend WithEvents DutyTimer As System.Windows.Forms.Timer
	Friend WithEvents PowerRampTimer As System.Windows.Forms.Timer
    Friend WithEvents SetEmailServerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Private WithEvents MAPISession1 As AxMSMAPI.AxMAPISession
    Private WithEvents MAPIMessages1 As AxMSMAPI.AxMAPIMessages
    Friend WithEvents TempHumidSensorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button3 As System.Windows.Forms.Button
	Friend WithEvents MultiInterfaceSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TempTimer As System.Windows.Forms.Timer
    Friend WithEvents StatusPanelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SensorMonitorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SSPMonitorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportSelectedBlockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents DownloadUpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents XUnitsBtn2 As System.Windows.Forms.Button
    Friend WithEvents WriteRelayStatusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveLicenseInfoToFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KillitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BufferUpdate As System.Windows.Forms.Timer
    Friend WithEvents EnableTroubleShootingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	
#Region "AutoLog and other support functions"
	
	''' <summary>
	''' Appends one line to Log2.txt under DataStoreRoot only when PTLog is set. File number 19 is
	''' opened and closed on each call, so no file stays open between messages.
	''' </summary>
	Public Sub Log2File(ByRef Messag As String)
		
		If PTLog = False Then Exit Sub
		FileOpen(19, DataStoreRoot & "\Log2.txt", OpenMode.Append)
		PrintLine(19, Messag)
        FileClose(19)
    End Sub
	
	Public Sub RedimDataArrays()
        Dim ch As Short = Nothing
		
        Try
            For ch = 0 To maxchannels - 1
                ' Only running channels are checked, and an array grows when the next two points
                ' would pass the last index of the third dimension. For example, TimerPointNum 499
                ' with an upper bound of 500 grows the bound to 600.
                If PT.ChStatus(ch) = PTStatus.InProgress And PT.TimerPointNum(ch) + 2 > UBound(XData, 3) Then
                    ' ReDim Preserve can resize only the last dimension, so the point index must
                    ' stay the third subscript and the first two bounds must stay fixed.
                    ReDim Preserve XData(2, maxchannels - 1, PT.TimerPointNum(ch) + 101)
                    ReDim Preserve YData(2, maxchannels - 1, PT.TimerPointNum(ch) + 101)
                    If PT.LogVoltage(PT.Block(ch)) = True OrElse VData IsNot Nothing Then
                        ' VData grows with XData so that later voltage-logging channels fit.
                        ReDim Preserve VData(maxchannels - 1, PT.TimerPointNum(ch) + 101)
                    End If
                End If
            Next ch

        Catch
            ' On failure, ch still holds the channel being processed, so the log reports that
            ' channel one-based, together with its block.
            LogError("Error RedimDataArrays Error = " & ErrorToString, True, CShort(ch + 1), PT.Block(ch))

        End Try
	End Sub
	
	Public Sub RedimDataXYArrays(ByVal chn As Short)
        Dim uoff As Integer

        Try
            ' This check leaves a wider margin than RedimDataArrays and grows the arrays once
            ' fewer than ten points remain. For example, TimerPointNum 495 with a bound of 500
            ' grows the bound to 596.
            If UBound(XData, 3) < PT.TimerPointNum(chn) + 10 Then
                ReDim Preserve XData(2, maxchannels - 1, PT.TimerPointNum(chn) + 101)
                ReDim Preserve YData(2, maxchannels - 1, PT.TimerPointNum(chn) + 101)
                If PT.LogVoltage(PT.Block(chn)) = True OrElse VData IsNot Nothing Then
                    ReDim Preserve VData(maxchannels - 1, PT.TimerPointNum(chn) + 101)
                End If

                ' Records the new array end for the channel's block. WriteDataOnInterval tests
                ' this value against WriteInterval.
                PT.BlockMaxTimerPoint(PT.Block(chn)) = PT.TimerPointNum(chn) + 101
            End If

        Catch
            LogError("Error RedimDataXYArrays Error = " & ErrorToString, True, chn + 1, PT.Block(chn))

        End Try
	End Sub
	
	Public Sub WriteDataOnInterval()
        Dim blk As Short = Nothing
		
        Try
            For blk = 0 To PT.TotBlocks - 1
                ' A block is written only when its BlockMaxTimerPoint is an exact multiple of
                ' WriteInterval.
                If PT.BlockMaxTimerPoint(blk) Mod PT.WriteInterval = 0 Then
                    WritePTLogFile(blk)
                End If
            Next blk

        Catch 
            LogError("Error WriteDataOnInterval Error = " & ErrorToString, True, 0, blk)

        End Try

	End Sub
	
	Private Function TimeToReset() As Boolean
		Dim DiffTime As TimeSpan
		
		TimeToReset = False
		' With auto reset off, this returns False at once, whatever the deadline.
		If AutoReset = False Then Exit Function
		
        ' Subtracts the current time from the deadline. Zero or negative seconds means the reset
        ' time set at test start has been reached.
        DiffTime = ClockTimeForReset.Subtract(Now)
        If DiffTime.TotalSeconds <= 0 Then
            TimeToReset = True
        End If

    End Function
	
	
	Private Sub Run_PowerTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Run_PowerTest.Click
        Dim ch As Short
        Dim NumRunning As Short = 0
        Dim msgResult As MsgBoxResult
        Dim i As Short
        Dim starttime As Date
        Dim interval As TimeSpan
        Dim totsecs As Integer
        Dim noArgs As System.EventArgs

        killit = False
        NoUSB = False
		' Each branch sets or keeps the caption that decides what the next click does.
		If Run_PowerTest.Text = "Stop LifeTest" Then
			' AbortPT is raised only while stopping and is cleared on both the cancel path and the
			' completion path, so it is not left set after the click.
			AbortPT = True
			
			For i = 0 To PT.TotBlocks - 1
                If PT.BlockStatus(i) = PTBlockStatus.BlockInProgress Then NumRunning += 1
            Next i

            ' The global-stop warning appears only when more than one block is in progress and
            ' ResetChannel holds 99 or -99. Comparing the DialogResult with MsgBoxResult.No works
            ' because both No values are 7.
            If NumRunning > 1 And (ResetChannel = 99 Or ResetChannel = -99) Then
                msgResult = MessageBox.Show("This is a Global Stop Button.  More than one block is running.  " & _
                "If you continue, ALL blocks will stop testing and will not continue until you restart the Global test using the Run " & _
                "LifeTest button. To stop and start individual blocks, use the Block Selector drop down to select the block and click the " & _
                "Pause/Resume button." & vbLf & vbLf & "Do you want to stop ALL blocks now?  Click Yes to Stop ALL blocks.  Click No to cancel and continue testing.", "Warning.", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                If msgResult = MsgBoxResult.No Then
                    AbortPT = False
                    Exit Sub
                End If
            End If

            ' Stop_PT runs only when at least one channel is not idle.
            If AllChannelsAreIdle() = False Then
                Stop_PT()
            End If
			
			Run_PowerTest.Text = "Run LifeTest"
			
			AbortPT = False
			Call LogError("Stop Power Test Button Clicked", False)
            PTBlock.cmdDelBlock.Enabled = True
            PTSetStatus("Run LifeTest")
			cmbMainBlockSelector.Enabled = True
            Exit Sub
			
        ElseIf Run_PowerTest.Text = "Restore Current Test Setup" Then
            Run_PowerTest.ForeColor = Color.Black
            Run_PowerTest.Text = "Run LifeTest"
            ' Passes the button as sender to reuse the archive-view menu handler.
            ViewArchivedDataToolStripMenuItem_Click(Run_PowerTest, noArgs)
            Exit Sub

        ElseIf Run_PowerTest.Text = "Run LifeTest" Then
            Call LogError("Run Power Test Button Clicked", False)

            PTBlock.cmdDelBlock.Enabled = False
            ' AutoResetPeriod is in hours. For example, 1.5 gives 5400 seconds, which puts the
            ' reset clock time 90 minutes after the start. Floor drops any fractional second.
            totsecs = Floor(AutoResetPeriod * 3600)
            interval = New TimeSpan(0, 0, 0, totsecs)
            starttime = Now
            ClockTimeForReset = starttime.Add(interval)  'Starting time plus auto reset time interval gives clock time to reset
            Call RunPowerTest()
            ' NoUSB was cleared at the top of the click, so only this run can set it. If it is set
            ' and debug mode is off, the test is stopped at once.
            If PTDBug = False And NoUSB = True Then
                Stop_PT()
            End If

        ElseIf Run_PowerTest.Text = "Cancel Autostart" Then
            PTSetStatus("Run LifeTest")
            Exit Sub
        End If

        ' Reached after the Run branch, or when the caption matches no branch. In that case a set
        ' AutoResetNow closes the application through the exit menu handler.
        If AutoResetNow = True Then
			Call mnuExit_Click()
		End If
	End Sub

    Public Sub FillLookUpTables()
        Dim ch As Short = Nothing

        For ch = 0 To maxchannels - 1
            If PT.ChStatus(ch) <> PTStatus.NotUsed Then
                ' Tone-burst blocks size the lookup table from their burst sample count, and other
                ' blocks from their record sample count.
                If SignalIsToneBurst(PT.Block(ch)) = True Then
                    Call FillEQLookUpTable(ch, PT.TBBurstSamples(PT.Block(ch)))
                Else
                    Call FillEQLookUpTable(ch, PT.RecSamples(PT.Block(ch)))
                End If

            End If
        Next ch
        LogError("FillLookTable", False)
    End Sub

	Public Function ChnIsLow(ByVal Chn As Short) As Boolean
		
		' The first four channels of each group of eight count as low. For example, channel 10
		' gives 10 Mod 8 = 2, which is low, while channel 13 gives 5, which is not.
		If Chn Mod 8 < 4 Then
            ChnIsLow = True
        Else
            ChnIsLow = False
        End If
	End Function
#End Region
End Class
