' Runs the main form's startup and holds the helpers it uses to find the I/O boards, repair logged
' channel data, switch relay outputs off and save the run/stop state. Load first settles the data
' store, the EULA and whether this instance is live or in demo/view mode. It then applies
' command-line switches, reads settings, sizes the per-channel arrays and loads logged data, in
' that order, because each later step depends on the channel count and blocks fixed before it.
' PTSetStatus writes PT.TestStatus to PT_Status.txt and Load reads it back. A 0 left there means a
' test was running when the program stopped, so Load counts down and restarts it.
Option Strict Off
Option Explicit On

Imports System.IO
Imports Microsoft.VisualBasic.Compatibility
Imports System.Drawing.Printing
Imports Microsoft.DirectX.DirectSound
Partial Friend Class PTMainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by InitializeTop16 to the device count that the enumeration call reports.
    ''' </summary>
    Dim boardsFound As Long

    ''' <summary>
    ''' True while Load runs; the normal path and every error handler in Load set it back to False.
    ''' </summary>
    Dim LoadingPTMain As Boolean

    ''' <summary>
    ''' The active error handler changes by stage (err_Renamed, then err2, err0, err1), so the
    ''' message shown names the stage that failed and each handler ends Load early.
    ''' </summary>
    Sub PTMainForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Dummy, Count, RelayCh As Short
        Dim Temp As String

        On Error GoTo err_Renamed
        LoadingPTMain = True

        ' Must run first, because every path below is built on DataStoreRoot.
        SetDataStore()

        ' A ResetNow file marks an automatic restart: wait up to 100 one-second pauses for other
        ' processes with this name to exit before the duplicate-instance check below.
        If My.Computer.FileSystem.FileExists(DataStoreRoot & "\ResetNow") Then
            autoresetting = True

            While (Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length > 1) And Count < 100
                Count = Count + 1
                Debug.Print("I")
                PauseTimer(1)
                Me.Text = "Attempting to restart " & Count.ToString & " of 10"
            End While
        End If
        PT.FileRev = 1

        CleanErrLogIfTooLong()

        ' Removes a leftover update archive so it is not found again on the next start.
        If My.Computer.FileSystem.FileExists(DataStoreRoot & "\New LifeTestEXE.zip") Then
            Kill(DataStoreRoot & "\New LifeTestEXE.zip")
        End If

        ' End stops the whole application if the EULA dialog leaves PT.EULA_Accepted False.
        If My.Computer.FileSystem.FileExists(DataStoreRoot & "\PTSetup\EULA_Accepted.bin") = False Then
            frmEula.ShowDialog()
            If PT.EULA_Accepted = False Then
                MsgBox("Program cannot run until the terms of the EULA are accepted")
                End
            End If
        End If

        If My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\AmpResponse") = False Then
            My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\AmpResponse")
        End If

        'This program checks PT_Status.txt to see if the PT_TESTS.exe was set to "RunLifetest" or not when it last closed.
        'If PT_Status.txt contains a zero that means that we had an unexpected program interruption = like a widows update or power failure

        If My.Computer.FileSystem.FileExists(DataStoreRoot & "\PT_Status.txt") Then

            ' Input reads only the first field. An empty file leaves Temp as "", and Val("") is 0,
            ' so it is treated like an interrupted test.
            FileOpen(17, DataStoreRoot & "\PT_Status.txt", OpenMode.Input)
            Temp = ""
            If Not EOF(17) Then
                Input(17, Temp)
            End If
            FileClose(17)
            PT.TestStatus = Val(Temp)
        Else
            ' With no status file the test is taken as stopped (1), so no autostart countdown
            ' happens.
            PT.TestStatus = 1
        End If

        ' A second instance started by hand is put in demo mode (PTDBug). A restarting instance
        ' that still sees a duplicate after the wait goes on live without showing the about form.
        If Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length > 1 Then
            If Not autoresetting Then
                PTDBug = True
                MsgBox("The LifeTest System is already running.  This instance of the program will run in Demo/View mode.  You can load and export archived data but not run tests.")
                Debug.Print(Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).ToString)
            End If
        Else
            frmabout.Show()
        End If

        If Command().Contains("Demo") Then PTDBug = True

        'Set form constants for centering.
        frmMyOKBox.StartPosition = FormStartPosition.CenterScreen
        frmMyOKBox.Text = "LifeTest - Welcome"
        frmMyOKBox.Label1.Text = "Checking License and Initializing LT System"


        ' The welcome box is skipped on automatic restarts; the IsHandleCreated check before
        ' closing it covers that case.
        If Not autoresetting Then frmMyOKBox.Show()
        frmMyOKBox.Refresh()


        If Command().Contains("VThresh") Then

            ' Adding 8 skips the seven letters of VThresh plus the "=", so "VThresh=500" gives
            ' Val("500") = 500.
            VThreshold = Val(Command.Substring(Command.IndexOf("VThresh") + 8)) 'the number after = (i.e. VThresh=500 would set the threshold to 500 uV (0.5mv)

            If Not autoresetting Then MsgBox("VThreshold =" & VThreshold.ToString)
        Else
            VThreshold = 10000 ' theshold no longer used, setting to very large value with multuplier of 1 was to maintain previous algorithm. 
        End If


        If Command().Contains("Current Monitor") Then 'Run Current Monitor Only version   
            'Run 24 channels but do not use top16 lib
            maxchannels = 24
            ' Current Monitor mode fixes 24 channels and hides the sensor and multi-interface
            ' menus below.
            CMonOnly = True
            SeltetiaTemp = True

            If Command().Contains("Seltetia") Then
                KTString = " (Seltetia Current Monitor.)"
            Else
                KTString = " (Current Monitor Option.)"
            End If

            SSPMonitorToolStripMenuItem.Visible = False
            TempHumidSensorToolStripMenuItem.Visible = False
            MultiInterfaceSetupToolStripMenuItem.Visible = False 'not sure if needed
            SensorMonitorToolStripMenuItem.Visible = False
        Else
            ' The channel count is asked of the hardware only when USB is in use and VandI is set;
            ' otherwise the earlier value stays.
            If NoUSB = False Then
                If VandI = True Then
                    maxchannels = GetActiveChannels()
                End If
            End If

        End If

        If frmMyOKBox.IsHandleCreated Then frmMyOKBox.Close()

        ' Finding no channels falls back to 8 channels in demo mode, so the arrays sized below are
        ' never empty.
        If maxchannels = 0 Then
            maxchannels = 8
            PTDBug = True
        End If


        'When checked this code adds detail to a file to help track duty cycle change failure issue. 
        If Command().Contains("WriteDCFailInfo") And autoresetting = False Then
            ' Only on a manual start is the user asked whether to start the debug file clean.
            WriteDCFailInfo = True
            Dim Fromm As MsgBoxResult
            Fromm = MsgBox("Clean Debug File?", MsgBoxStyle.YesNo)

            If Fromm = MsgBoxResult.Yes Then
                WriteDutyCycleFailDebug("Start LT with Clean File", True, 99)
            End If
        End If


        If Command().Contains("SimCh9to25") Then
            ' Simulation sizes everything for 24 channels while ActualCh limits hardware work to
            ' 8.
            SimCh9to25 = True
            maxchannels = 24 'This setting (virtual ch. cannot be used with the 16 channel board.
            ActualCh = 8
            MsgBox("SimCh9to25 = True - will run 8 channels but simulate full 24 for debugging")
        Else
            SimCh9to25 = False
            ActualCh = maxchannels
        End If

        If Command().Contains("TestIO") Then
            TestIO = True
        End If

        ReadGeneralSettings()
        InitGlobals()
        ReadGeneralSettings()


        SetXUnits()

        'redefine .wav files to be played to simulator
        For Count = 0 To maxchannels - 1
            ' Str puts a leading space before positive numbers. Count 0 gives "Ch 1(MT)_ 2.wav"
            ' and Count 1 gives "Ch 1_ 2(MT).wav", so each odd/even pair names the same two
            ' channels.
            If Count Mod 2 = 0 Then 'mcu sounder is played by the amp corresponding to the -dc leg
                SSPWaveFile(Count) = DataStoreRoot & "\PTest Signals\MT\Ch" & Str(Count + 1) & "(MT)_" & Str(Count + 2) & ".wav"
            Else 'mcu sounder is played by the amp corresponding to the -dc leg
                SSPWaveFile(Count) = DataStoreRoot & "\PTest Signals\MT\Ch" & Str(Count) & "_" & Str(Count + 1) & "(MT).wav"
            End If
        Next Count

        ' Relays are driven only with hardware present and outside demo mode. 2 ^ RelayNum is the
        ' bit mask, so relay number 3 drives bit value 8.
        If NoUSB = False And PTDBug = False Then

            For RelayCh = maxchannels - 1 To 0 Step -1
                setOutputs(BID(RelayCh), 2 ^ RelayNum(RelayCh), GetRelayState(RelayCh)) 'all OFF
            Next RelayCh '1- DO NOT HAVE AMP ON WHEN -DC NOT LOADED.  2- HIGH ON RELAY ACTIVATES SSP MONITOR.
        End If


        frmTHSensors.ReadSensorSetup()

        GetSignalList()

        ' From here a failure in block setup, graph settings or array sizing reports as a
        ' block-info error.
        On Error GoTo err2

        ReadTestSetupInfo()


        ReadGraphSettings(0)

        ' A current-only monitor has no voltage or power data, so the label becomes Irms and those
        ' two Y traces are hidden.
        If CMonOnly Then
            GSU.YLabel(0, 0) = "Irms(A)"
            PlotVData = 0
            PlotPower = 0
            GSU.YVisible(0, 1) = 0
            GSU.YVisible(0, 2) = 0
        End If

        If Not My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\TroubleShooting\") Then
            My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\TroubleShooting\")
        End If

        SetUpAudioDevices()

        ' These arrays need the final channel count, so they are sized only after every switch
        ' that can change maxchannels has been applied.
        ReDim Windoww(MaxChannels - 1, 1)
        ReDim MTFreqResp(MaxChannels - 1, 1)
        ReDim WaveFreqResp(MaxChannels - 1, 1)
        ReDim WaveComplexConjugate(MaxChannels - 1, 1)
        ReDim IEQLookUp(MaxChannels - 1, 1)
        ReDim IMTEQLookUp(MaxChannels - 1, 1)
        ReDim VMTEQLookUp(MaxChannels - 1, 1)

        ' Failures while loading logs, pilot-tone or SSP data, or T/H sensor data now go to err0.
        On Error GoTo err0

        'This code loads the last set of complete data into the power test.  If there is
        'data then a results screen is displayed

        For Count = 0 To PT.TotBlocks - 1
            ReadPTLogFile(Count)
        Next Count



        For Count = 0 To PT.TotBlocks - 1
            If PT.UseSSPMon(Count) = 1 Then ReadSSPsFromFile(Count)
            If PT2.CheckImpWithPilotTone(Count) = True Then ReadPToneImpFromFile(Count)
        Next Count

        ' The lookup tables are filled only when at least one block was loaded.
        If PT.TotBlocks > 0 Then
            FillLookUpTables()
        End If

        LoadTHSensorDataFromFile()

        ' err1 calls FileClose() with no arguments, which closes every open file, so file 17 is
        ' released if reading the password fails.
        On Error GoTo err1

        If My.Computer.FileSystem.FileExists(DataStoreRoot & "\PTSetup\user.pwd") Then
            FileOpen(17, DataStoreRoot & "\PTSetup\user.pwd", OpenMode.Input)
            If Not EOF(17) Then
                ' Only the first line of user.pwd is used; an empty file gives an empty password.
                SetupPassword = LineInput(17)
            Else
                SetupPassword = ""
            End If
            FileClose(17)
        End If

        If PT.TotBlocks > 0 Then
            cmbMainBlockSelector.SelectedIndex = 0
            ' Calls the selector handler directly so the first block's results are drawn without a
            ' user click.
            cmbPTPlotControl_SelectedIndexChanged(cmbMainBlockSelector, New System.EventArgs())

        End If
        Me.Show()
        DrawGrid()


        LoadingPTMain = False
        Me.Text = "LifeTest - Main" & KTString

        ' TestStatus 0 means the test was running when the program last stopped: email reports are
        ' sent, then a 20-step, one-second countdown runs. If anything sets TestStatus away from 0
        ' during the pauses, the loop ends with Dummy below 20 and no restart happens.
        If PT.TestStatus = 0 Then 'assume that the test aborted due to power loss or other unplanned event
            txtGraphLabel.Visible = True
            Run_PowerTest.Text = "Cancel Autostart"

            For Count = 0 To PT.TotBlocks - 1
                If PT.EmailNotifyPeriod(PT.Block(Count)) > 0 Then SendEmailReport(Count)
            Next Count

            While PT.TestStatus = 0 And Dummy < 20
                Me.Show()
                txtGraphLabel.Text = "Test will restart in " & (20 - Dummy).ToString & " seconds. Click 'Cancel Restart' to avoid."

                Dummy = Dummy + 1
                Run_PowerTest.ForeColor = txtGraphLabel.ForeColor
                PauseTimer(1)
            End While
            If frmabout.IsHandleCreated Then frmabout.Close()
            txtGraphLabel.Visible = False
            Run_PowerTest.ForeColor = lblProj.ForeColor
            Run_PowerTest.Text = "Run LifeTest"
            ' Only a full countdown restarts. Each in-progress channel's TimerPointNum is first
            ' stepped back by one (for example 12 becomes 11), but never below 0.
            If Dummy = 20 Then 'decrement timerpointnum in case the program was killed before the timer finished
                For Count = 0 To MaxChannels - 1
                    If PT.ChStatus(Count) = PTStatus.InProgress And PT.TimerPointNum(Count) > 0 Then

                        PT.TimerPointNum(Count) = PT.TimerPointNum(Count) - 1

                    End If
                Next
                RunPowerTest()
            End If
        Else 'gave the PT.exe program time to shut down unmonitored power interruption

            ' Saves the stopped state (1) to PT_Status.txt so the next start does not autostart.
            PTSetStatus("Run LifeTest")
            txtGraphLabel.Visible = False
            Run_PowerTest.ForeColor = lblProj.ForeColor
            Run_PowerTest.Text = "Run LifeTest"
            If frmabout.IsHandleCreated Then frmabout.Close()
        End If

        cmbMainMeasFilter.Text = "Show All"

        WriteDutyCycleFailDebug("ReStart LT ", False, 99)

        ' The marker is deleted before the button is clicked, so the next start is not treated as
        ' an automatic restart.
        If My.Computer.FileSystem.FileExists(DataStoreRoot & "\ResetNow") Then
            My.Computer.FileSystem.DeleteFile(DataStoreRoot & "\ResetNow")
            Run_PowerTest.PerformClick()
        End If

        Exit Sub
err0:
        MsgBox("Error ReadPTLogFile. " & ErrorToString())
        LoadingPTMain = False
        If frmabout.IsHandleCreated Then frmabout.Close()
        Exit Sub
err1:
        LogError("Error ReadGraphSettings. " & ErrorToString() & " This is a non-issue if the number of LT channels/units is being changed ", True, 0, 0)
        LoadingPTMain = False
        If frmabout.IsHandleCreated Then frmabout.Close()

        FileClose()
        Exit Sub

err2:
        MsgBox("Error Reading Block Info. " & ErrorToString())

        LoadingPTMain = False
        If frmabout.IsHandleCreated Then frmabout.Close()
        Exit Sub
err_Renamed:
        MsgBox("Load Error, ." & ErrorToString())
        LoadingPTMain = False
        FileClose()
    End Sub
    ''' <summary>
    ''' For each used channel, finds where logged data ends and places a -9999 end marker just after
    ''' it. The search starts at index 2, and a -9999 or 0 in XData or YData counts as the end.
    ''' Example: if XData(0, ch, 5) is 0, Loc0 becomes 4, TimerPointNum becomes 5 and index 5 gets
    ''' the marker. The log file is rewritten only when a marker was found.
    ''' </summary>
    Sub CheckDataIntegrity()
        Dim Counter As Short
        Dim Counter2 As Integer

        Dim Loc0 As Integer
        Dim FixNeeded As Boolean
        Dim UseDC As Boolean

        FixNeeded = False
        For Counter = 0 To maxchannels - 1 'load YData
            If PT.ChStatus(Counter) <> PTStatus.NotUsed Then
                ' If neither scan finds a marker, the end stays at the saved TimerPointNum.
                Loc0 = PT.TimerPointNum(Counter)
                'find last data point
                For Counter2 = 2 To UBound(XData, 3) - 1
                    If XData(0, Counter, Counter2) = -9999 Or XData(0, Counter, Counter2) = 0 Then
                        Loc0 = Counter2 - 1
                        FixNeeded = True
                        Exit For
                    End If
                Next Counter2
                'add ending point
                UseDC = PT.UseDutyCycle(PT.Block(Counter))
                For Counter2 = 2 To UBound(YData, 3) - 1
                    If YData(0, Counter, Counter2) = -9999 Or YData(0, Counter, Counter2) = 0 And UseDC = False Then
                        ' The YData scan can only move the end earlier, never past the point found
                        ' in XData.
                        If Counter2 < Loc0 Then
                            Loc0 = Counter2 - 1
                            FixNeeded = True
                        End If
                    End If
                Next Counter2
                PT.TimerPointNum(Counter) = Loc0 + 1
                YData(0, Counter, Loc0 + 1) = -9999
                XData(0, Counter, Loc0 + 1) = -9999
                If PT.LogVoltage(PT.Block(Counter)) = True Then
                    VData(Counter, Loc0 + 1) = -9999
                    ' Voltage points whose current reading is 0 are zeroed so the two series stay
                    ' matched.
                    For Counter2 = 2 To Loc0
                        If YData(0, Counter, Counter2) = 0 Then
                            VData(Counter, Counter2) = 0
                        End If
                    Next
                End If
                If FixNeeded = True Then
                    ' Reset for each channel so only channels that needed the fix are rewritten.
                    FixNeeded = False
                    WritePTLogFile(Counter)
                End If
            End If
        Next Counter
    End Sub

    ''' <summary>
    ''' Lists the connected devices and records each device's trimmed name in Top16BoardNames and
    ''' its chip ID in Top16SN, both by device index. A nonzero status from any call counts as
    ''' failure. A failure leaves the return value at its default 0, even if boardsFound was already
    ''' set.
    ''' </summary>
    Function InitializeTop16() As Short


        Dim Looper As Integer
        Dim TempS As String
        Dim Count As Integer
        Dim returned As String

        returned = vbNullChar


        FT_Status = D2XX_Unit_NET.FT_GetNumberOfDevices(Count, returned, &H80000000)

        If FT_Status Then
        Else
            ' The 16-space buffer is refilled before each read so the string call has room for the
            ' name.
            TempS = Space(16)
            boardsFound = Count
            For Looper = 0 To Count - 1
                FT_Status = D2XX_Unit_NET.FT_GetDeviceString(Looper, TempS, &H40000001)
                If FT_Status Then
                    Exit Function
                Else
                    FT_Serial_Number = TempS.Trim
                    TempS = Space(16)
                    Top16BoardNames(Looper) = FT_Serial_Number
                    FTChipID.ChipID.GetDeviceChipID(Looper, Top16SN(Looper))
                End If

            Next
            InitializeTop16 = CShort(boardsFound)
        End If

    End Function

    ''' <summary>
    ''' Opens up to three devices by index and adds 8 channels for each one that opens. Devices 1
    ''' and 2 are tried only when more than 8 or 16 channels are asked for. With 24 channels and
    ''' device 1 failing, the result is 16.
    ''' </summary>
    Function GetFTHandles(ByVal maxchannels As Short) As Short
        GetFTHandles = 0

        FT_Status = D2XX_Unit_NET.FT_Open(0, FTHandle0)
        If FT_Status Then
        Else
            GetFTHandles = GetFTHandles + 8
        End If


        If maxchannels > 8 Then
            FT_Status = D2XX_Unit_NET.FT_Open(1, FTHandle1)
            If FT_Status Then
            Else
                GetFTHandles = GetFTHandles + 8
            End If
        End If

        If maxchannels > 16 Then
            FT_Status = D2XX_Unit_NET.FT_Open(2, FTHandle2)
            If FT_Status Then
            Else
                GetFTHandles = GetFTHandles + 8
            End If
        End If

    End Function


    ''' <summary>
    ''' Clears all eight output bits on each board of eight channels. For example, 24 channels gives
    ''' boards 0 to 2.
    ''' </summary>
    Private Sub StopVoltageMeasurement()

        Dim Looper As Short
        Dim e As Short

        If NoUSB Then Exit Sub

        ' An empty first board name means the boards were never found, so there is nothing to
        ' switch off.
        If Top16BoardNames(0) = "" Then Exit Sub 'Error Connecting to IO Board. Try deminiminizing LifeTest Window


        For Looper = 0 To (maxchannels / 8) - 1
            For e = 0 To 7
                setOutputs(Looper, 2 ^ e, 0)
            Next
        Next Looper

    End Sub


    ''' <summary>
    ''' Any text other than "Run LifeTest" counts as running (0). The file is overwritten each time
    ''' so Load can read the last state, and a write failure is logged rather than raised.
    ''' </summary>
    Public Sub PTSetStatus(ByVal NewStatus As String)
        On Error GoTo err_Renamed
        If NewStatus = "Run LifeTest" Then
            PT.TestStatus = 1 'test is stopped
            Run_PowerTest.Text = "Run LifeTest"

        Else
            PT.TestStatus = 0
            Run_PowerTest.Text = "Stop LifeTest"
        End If

        FileOpen(17, DataStoreRoot + "\PT_Status.txt", OpenMode.Output)
        PrintLine(17, Trim(CStr(PT.TestStatus)))
        FileClose(17)
        Exit Sub

err_Renamed:

        LogError("Error PTSetStatus Error = " & ErrorToString(), True, 0, 0)


    End Sub

    Private Sub Graph_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
        ' Integer division by &H100000 maps MouseButtons.Left to 1 and Right to 2, so only a right
        ' click opens the graph setup.
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(eventArgs.Y)
        If Button = 2 Then
            PTGraphSetup.Show()
            ' in case of being behind the form after first opening
            PTGraphSetup.BringToFront()
        End If
    End Sub

End Class
