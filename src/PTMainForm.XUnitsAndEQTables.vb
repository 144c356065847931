' Handles the main form's exit, per-channel reset, graph time-unit switching and highlight
' selection, and loads equalization tables from binary calibration files. These routines share
' module-level state: the PT test record, the GSU graph settings, the TSP per-channel arrays and
' the EQ table arrays. Several of them end by calling PlotData with RefreshPTGraph set, so the
' graph is redrawn from that shared state. LoadEQTables must run after maxchannels and ActualCh
' are set, because it sizes and fills its arrays from them.
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility


Partial Friend Class PTMainForm
    Inherits System.Windows.Forms.Form


    Private Sub mnuExit_Click()
        Dim RY As Int16
        Dim FN As Int16

        Try

            SettingsFile = "Settings.tti"
            WriteDutyCycleFailDebug("Exiting LT", False, 99)
            WriteGraphSettings(0)
            ' Window geometry is saved in twips in the order Width, Top, Height, Left. Any code
            ' that reads Windowstate.txt back must use the same order.
            FileOpen(1, DataStoreRoot & "\Windowstate.txt", OpenMode.Output)
            PrintLine(1, VB6.PixelsToTwipsX(Width), VB6.PixelsToTwipsY(Top), VB6.PixelsToTwipsY(Height), VB6.PixelsToTwipsX(Left))
            FileClose(1)
            ' This check comes after the window state and graph settings have already been
            ' written. A refused exit still leaves those files updated.
            If Run_PowerTest.Text = "Stop LifeTest" Then
                frmMyOKBox.Label1.Text = "Stop the test before you exit"
                frmMyOKBox.Show()
                Exit Sub
            End If

            ' The test is marked stopped before the setup info is written, so the saved setup
            ' records a stopped test.
            PT.TestStatus = TestState.Stopped
            WriteTestSetupInfo()
            For FN = 0 To maxchannels - 1
            Next FN
            WritePTCalValsAndDevices()
            ' ResetNow is written before the restarter is launched below, so the executable path
            ' and command line are already on disk when that program starts.
            If AutoResetNow Then
                FileOpen(11, DataStoreRoot & "\ResetNow", OpenMode.Output)
                WriteLine(11, Application.ExecutablePath)
                WriteLine(11, Command())
                FileClose(11)
            End If

            If AutoResetNow Then
                System.Diagnostics.Process.Start(DataStoreRoot & "\LT AutoRestart.exe")
                FileOpen(77, DataStoreRoot & "\ResetCheck.csv", OpenMode.Append)
                WriteLine(77, "Reset at " & Now.ToString)
                FileClose(77)
            End If
            Me.Dispose()
            Me.Finalize()
            End

        Catch
            ' On any error here the End statement is not reached, so the form stays open.
            LogError("Error mnuExit_Click Error = " & ErrorToString, True, 0, 0)
        End Try
    End Sub


    Function checkdevices() As Boolean
        Dim FN As Int16
        Dim numofchars As Int16

        Try
            ' When a debug flag is set, the function leaves before Return True and yields the
            ' Boolean default, False.
            If PTDBug2 Or PTDBug Then Exit Function
            If PTProVersion = False Then
                numofchars = 4
            Else
                numofchars = 12
            End If
            For FN = 0 To numofchars - 1
            Next FN
            For FN = 0 To numofchars - 1
            Next FN
            ' True is reached only when no debug flag is set and nothing above throws. The catch
            ' path also falls through to the default, False.
            Return True


        Catch
                LogError("Error checkdevices Error = " & ErrorToString, True, 0, 0)
        End Try

    End Function
    ''' <summary>
    ''' Each TSP field gets one Single per channel, indexed 0 to maxchannels - 1. Calling this again
    ''' replaces the arrays, so any earlier values are lost.
    ''' </summary>
    Private Sub DimTPSArrays()
        TSP.re = New Single(maxchannels - 1) {}
        TSP.Le = New Single(maxchannels - 1) {}
        TSP.Leb = New Single(maxchannels - 1) {}
        TSP.rcu = New Single(maxchannels - 1) {}
        TSP.Ke = New Single(maxchannels - 1) {}
        TSP.rcms = New Single(maxchannels - 1) {}
        TSP.fs = New Single(maxchannels - 1) {}
        TSP.fl = New Single(maxchannels - 1) {}
        TSP.fh = New Single(maxchannels - 1) {}
        TSP.fsc = New Single(maxchannels - 1) {}
        TSP.flc = New Single(maxchannels - 1) {}
        TSP.fhc = New Single(maxchannels - 1) {}
        TSP.RMax = New Single(maxchannels - 1) {}
        TSP.rmaxc = New Single(maxchannels - 1) {}
        TSP.qms = New Single(maxchannels - 1) {}
        TSP.qes = New Single(maxchannels - 1) {}
        TSP.qts = New Single(maxchannels - 1) {}
        TSP.qmsc = New Single(maxchannels - 1) {}
        TSP.qesc = New Single(maxchannels - 1) {}
        TSP.vas = New Single(maxchannels - 1) {}
        TSP.cas = New Single(maxchannels - 1) {}
        TSP.cms = New Single(maxchannels - 1) {}
        TSP.mas = New Single(maxchannels - 1) {}
        TSP.mms = New Single(maxchannels - 1) {}
        TSP.mact = New Single(maxchannels - 1) {}
        TSP.bl = New Single(maxchannels - 1) {}
        TSP.Ras = New Single(maxchannels - 1) {}
        TSP.Eff = New Single(maxchannels - 1) {}
        TSP.Mma = New Single(maxchannels - 1) {}
        TSP.blre = New Single(maxchannels - 1) {}
        TSP.rms = New Single(maxchannels - 1) {}
        TSP.SPL = New Single(maxchannels - 1) {}
        TSP.Zmin = New Single(maxchannels - 1) {}
        TSP.Zmin = New Single(maxchannels - 1) {}
        TSP.ZF0 = New Single(maxchannels - 1) {}
    End Sub


    Sub ResetChannl(ByVal rc As Short)
        Try
            ' Mode 0 restarts the channel from nothing. The fields indexed by PT.Block(rc) are per
            ' block, so zeroing them also affects every other channel in the same block.
            If PT.ResetMode = 0 Then
                PT.ChStatus(rc) = PTStatus.InProgress
                PT.TimerPointNum(rc) = 0
                PT.BlockMaxTimerPoint(PT.Block(rc)) = 0
                PT.TestLastTime(rc) = 0
                PT.TotPauseTime(rc) = 0
                PT.TestStartTime(rc) = 0
                PT.StartYear(rc) = Today.Year
                PT.NextWriteAddress(PT.Block(rc)) = 0
                PT.MaxBlockSSPMeasNum(PT.Block(rc)) = 0
                PT.SSPPntNumber(rc) = 0
                PT.THSensorPntNum(rc) = 0
            Else    ' PT.ResetMode=1
                PT.ChStatus(rc) = PTStatus.InProgress
                ' Mode 1 resumes the test and adds the idle gap to the pause total. For example,
                ' with the last point at minute 100, a resume at minute 130 and 10 minutes of
                ' earlier pause, the new total is 130 - 100 + 10 = 40 and TestLastTime becomes
                ' 130.
                PT.TotPauseTime(rc) = MinutesSinceStart() - PT.TestLastTime(rc) + PT.TotPauseTime(rc)
                PT.TestLastTime(rc) = MinutesSinceStart()
            End If

            ' The status label's click handler is called directly so the channel's status display
            ' is refreshed.
            lblPTStat_Click(lblPTStat(rc), New System.EventArgs)
        Catch
            LogError("Error ResetChannl Error = " & ErrorToString, True, rc + 1, PT.Block(rc))
        End Try
    End Sub

    ''' <summary>
    ''' XUnitsBtn and XUnitsBtn2 clicks are also handled by XUnitsBtn_Click. A button click
    ''' therefore both switches the units and runs this handler's redraw.
    ''' </summary>
    Private Sub SSTab2_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles XUnitsBtn.Click, SSTab2.SelectedIndexChanged, XUnitsBtn2.Click

        ' Static: initialized from the tab index on the first call only, then kept between calls.
        Static UserPrevTab As Int16 = SSTab2.SelectedIndex
        Dim FN As Int16

        Try


            If SSTab2.SelectedIndex = 1 Then
                'need to update status page block selector.
                cmbPTBlocks_SelectedIndexChanged(cmbMainStatusPageBlockSelector, New System.EventArgs)
            Else

                SettingsFile = "Settings.tti"
                ' The scan starts at channel 0, so any channel can trigger a redraw. One
                ' channel with more than one timer point is enough.
                For FN = 0 To maxchannels - 1
                    If PT.TimerPointNum(FN) > 1 Then
                        RefreshPTGraph = True
                        PlotData(0, 0, 99, False)
                        Exit For
                    End If
                Next FN
            End If
            UserPrevTab = SSTab2.SelectedIndex


        Catch
            LogError("Error SSTab2_SelectedIndexChanged Error = " & ErrorToString, True, 0, 0)
        End Try

    End Sub
    Private Sub XUnitsBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles XUnitsBtn.Click, XUnitsBtn2.Click
        ChangeXUnits()
    End Sub
    Sub ChangeXUnits()

        ChangingXUnits = True
        Try
            Dim FN As Int16
            Dim FNS As String
            ' The button text is the only record of the current unit. The minutes branch converts
            ' to hours, and the other branch converts back.
            If XUnitsBtn.Text = "minutes" Then

                XUnitsBtn.Text = "hours"
                XUnitsBtn2.Text = "hours"
                For FN = 0 To PT.TotBlocks - 1
                    PT.TestTimeUnits(FN) = "hrs."
                    ' TimeUnitsMult is set per block, so every block plots against the same x
                    ' unit.
                    PT.TimeUnitsMult(FN) = 1 / 60
                Next FN
                GSU.XUM(GN, 0) = 1 / 60
                FNS = "0.000"
                ' Three decimals are kept for hours. For example, a range of 120 minutes becomes
                ' "2.000" and an XMax of 600 becomes "10.000", which gives an XMin of 10 - 2 = 8.
                PTPlotRange.Text = VB6.Format(1 / 60 * Val(PTPlotRange.Text), FNS)
                PTPlotXMax.Text = VB6.Format(1 / 60 * Val(PTPlotXMax.Text), FNS)
                ' XMax and XMin are read back from the formatted text, so the graph limits match
                ' the rounded values shown in the boxes.
                GSU.XMax(GN, 0) = Val(PTPlotXMax.Text)
                GSU.XMin(GN, 0) = GSU.XMax(GN, 0) - Val(PTPlotRange.Text)

            Else
                XUnitsBtn.Text = "minutes"
                XUnitsBtn2.Text = "minutes"
                For FN = 0 To PT.TotBlocks - 1
                    PT.TestTimeUnits(FN) = "mins"
                    PT.TimeUnitsMult(FN) = 1
                Next FN
                GSU.XUM(GN, 0) = 1
                FNS = "0.0"
                ' One decimal is kept for minutes. A round trip can shift a value: 1 minute
                ' becomes "0.017" hours, and converting back gives 1.02, shown as "1.0".
                PTPlotRange.Text = VB6.Format(60 * Val(PTPlotRange.Text), FNS)
                PTPlotXMax.Text = VB6.Format(60 * Val(PTPlotXMax.Text), FNS)
                GSU.XMax(GN, 0) = Val(PTPlotXMax.Text)
                GSU.XMin(GN, 0) = GSU.XMax(GN, 0) - Val(PTPlotRange.Text)

            End If
            RefreshPTGraph = True
            PlotData(0, 0, 99, False)
            ChangingXUnits = False
        Catch
            LogError("Error ChangeXUnits Error = " & ErrorToString, True, 0, 0)
        End Try
    End Sub
#If 1 Then
    Private Sub cmbHighlight_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbHighlight.SelectedIndexChanged
        Dim NewHighlight As Int16
        Try

            ' DoEvents lets pending UI messages be processed before the redraw starts.
            Application.DoEvents()
            ' The sender's own index is used, so the value is -1 if nothing is selected.
            NewHighlight = CType(eventSender, ComboBox).SelectedIndex

            PlotData(0, 0, NewHighlight, True)

        Catch
            LogError("Error cmbHighlight_SelectedIndexChanged Error = " & ErrorToString, True, 0, 0)
        End Try
    End Sub
#End If

  
    Sub LoadEQTables()

        Dim FN As Integer
        Dim FN2 As Integer
        Dim LENBytes As Int16


        ' Each table is channels × 2 entries × 34 indices (0 to 33). ReDim runs before the Try, so
        ' the earlier tables are cleared and zeroed even if reading later fails.
        ReDim IEQTable(maxchannels - 1, 1, 33)
        ReDim VEQTable(maxchannels - 1, 1, 33)
        ReDim ZEQTable(maxchannels - 1, 1, 33)

        Try 'read eq tables and populate eq table arrays
            ' EQTables2.bin holds 34 index pairs per channel (FN2 0 to 33), and the fallback
            ' EQTables.bin holds 33 (FN2 0 to 32). In the fallback case index 33 stays zero.
            If My.Computer.FileSystem.FileExists(DataStoreRoot & "\Cal\EQTables2.bin") Then
                FileOpen(16, DataStoreRoot & "\Cal\EQTables2.bin", OpenMode.Binary)
                LENBytes = 33
            Else
                FileOpen(16, DataStoreRoot & "\Cal\EQTables.bin", OpenMode.Binary)
                LENBytes = 32
            End If

            For FN = 0 To maxchannels - 1
                ' Only channels below ActualCh are read. Higher channels keep the zeros set by
                ' ReDim.
                If FN >= ActualCh Then Exit For
                ' Entries are interleaved in the file: for each index, entry 0 is read and then
                ' entry 1.
                For FN2 = 0 To LENBytes
                    FileGet(16, IEQTable(FN, 0, FN2))
                    FileGet(16, IEQTable(FN, 1, FN2))
                Next FN2
            Next FN

            FileClose(16)
            If VandI Then
                FileOpen(16, DataStoreRoot & "\Cal\VEQTables.bin", OpenMode.Binary)
                For FN = 0 To maxchannels - 1
                    If FN >= ActualCh Then Exit For
                    For FN2 = 0 To LENBytes
                        FileGet(16, VEQTable(FN, 0, FN2))
                        FileGet(16, VEQTable(FN, 1, FN2))
                    Next FN2
                Next FN

                FileClose(16)
                If Not My.Computer.FileSystem.FileExists(DataStoreRoot & "\Cal\ZEQTables.bin") Then
                    MsgBox("System must be calibrated to populate ZEQ Tables.  Run calibration on all channels and restart the software.")
                Else
                    FileOpen(16, DataStoreRoot & "\Cal\ZEQTables.bin", OpenMode.Binary)
                    For FN = 0 To maxchannels - 1
                        If FN >= ActualCh Then Exit For
                        For FN2 = 0 To LENBytes
                            FileGet(16, ZEQTable(FN, 0, FN2))
                            FileGet(16, ZEQTable(FN, 1, FN2))
                        Next FN2
                    Next FN

                    FileClose(16)
                End If

            End If

        Catch
            ' Any open or read failure lands here, and tables not yet read stay zeroed.
            MsgBox("EQ Table not found or corrupt.  Calibration is required.")
            ' Only unit 16, left open by a failed read, is closed: the callers may be in the middle of
            ' reading a file of their own (an archive read calls InitGlobals).
            FileClose(16)
        End Try
        ' This log call runs whether or not loading succeeded.
        LogError("LoadEQTable", False, 0, 0)
    End Sub

End Class
