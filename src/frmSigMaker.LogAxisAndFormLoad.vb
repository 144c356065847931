' Partial form class that sets up the signal maker's graph axes and loads its saved settings. On
' load it sizes the shared graph arrays, fills two fixed frequency-response tables, reads the
' stored axis settings (creating a default file if none exists), fills the frequency-spacing list
' and opens a DirectSound device. The log-axis helpers snap axis limits to a set of round
' frequencies and turn a frequency into a 0-to-1 position between GSU.XMin and GSU.XMax, so those
' limits must be set before any position is computed. Closing the form writes the graph settings
' back and brings the main form to the front.
Partial Public Class frmSigMaker
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ReDim Preserve keeps the values already in each array, so the form load can call this twice
    ''' without losing data. The function never assigns its result, so it always returns 0.
    ''' </summary>
    Function DimGraphArrays() As Short

        ReDim Preserve Y_BM(MaxYAxis)
        ReDim Preserve X_BM(2)
        ReDim Preserve GSU.NMeas(MaxYAxis)
        ReDim Preserve GSU.ShowLowerLimits(MaxYAxis)
        ReDim Preserve GSU.ShowUpperLimits(MaxYAxis)
        ReDim Preserve GSU.YAutoScale(MaxYAxis)
        ReDim Preserve GSU.XAutoScale(2)
        ReDim Preserve GSU.YVisible(MaxYAxis)
        ReDim Preserve GSU.XMax(2)
        ReDim Preserve GSU.XMin(2)
        ReDim Preserve GSU.YMax(MaxYAxis)
        ReDim Preserve GSU.YMin(MaxYAxis)
        ReDim Preserve GSU.YVisible(MaxYAxis)
        ReDim Preserve GSU.YUnits(MaxYAxis)
        ReDim Preserve GSU.YLabel(4)
        ReDim Preserve GSU.XLabel(2)
        ReDim Preserve GSU.XLog(2)
        ReDim Preserve GSU.XMaxTime(2)
        ReDim Preserve GSU.XMinTime(2)
        ReDim Preserve GSU.XLastMaxFreq(2)
        ReDim Preserve GSU.XLastMinFreq(2)
        ReDim Preserve GSU.XLastMaxTime(2)
        ReDim Preserve GSU.XLastMinTime(2)
        ReDim Preserve GSU.XUnits(2)
        ReDim Preserve GSU.XUM(2)
        ' With Preserve on a two-dimensional array, only the last bound may change; a different
        ' first bound on an existing CurveInfo raises a runtime error.
        ReDim Preserve CurveInfo(2, 1)


    End Function

    Function GetLogXPos(ByVal Freq As Single, ByVal GN As Short, ByVal GXMax As Single, ByVal GXMin As Single) As Single

        ' Gives the fraction of the log axis at which Freq sits, with GXMin mapped to 0 and GXMax
        ' to 1. For example, Freq 1000 with GXMin 10 and GXMax 100000 gives log(100)/log(10000) =
        ' 0.5. Equal limits divide by log(1) = 0, and a Freq of zero or below has no real
        ' logarithm.
        Return (Math.Log(Freq / GXMin) / Math.Log(GXMax / GXMin))

    End Function

    Sub SetXMinToGoodLogValues(ByVal GN As Short, ByVal GXMin As Single)
        ' Rounds the minimum up to the next value in the series 10, 20, 50, 100, 500, 1000, 2000,
        ' 5000; for example, 35 becomes 50. Any value above 5000, including one above 10000,
        ' becomes 10000. GXMin is passed ByVal, so only GSU.XMin(GN) receives the result.
        If GXMin <= 10 Then
            GXMin = 10
        ElseIf GXMin <= 20 Then
            GXMin = 20
        ElseIf GXMin <= 50 Then
            GXMin = 50
        ElseIf GXMin <= 100 Then
            GXMin = 100
        ElseIf GXMin <= 500 Then
            GXMin = 500
        ElseIf GXMin <= 1000 Then
            GXMin = 1000
        ElseIf GXMin <= 2000 Then
            GXMin = 2000
        ElseIf GXMin <= 5000 Then
            GXMin = 5000
        Else
            GXMin = 10000
        End If
        GSU.XMin(GN) = GXMin

    End Sub

    Sub SetXMaxToGoodLogValues(ByVal GN As Short, ByVal GXMax As Single, ByVal GXMin As Single)

        ' Forces the axis to span at least one decade above the GXMin passed in, not above
        ' GSU.XMin. For example, GXMin 100 with GXMax 300 becomes 1000 here.
        If GXMax < (GXMin * 10) Then
            GXMax = GXMin * 10
        End If

        ' Rounds up to the next step in the series 20, 50, 100, 200, 500, 1000, 5000, 10000,
        ' 20000, 50000, 100000, with 100000 as the ceiling. For example, 12000 becomes 20000.
        ' Values below 10.1 are left unchanged.
        If GXMax >= 100001 Then
            GXMax = 100000
        ElseIf GXMax >= 50001 Then
            GXMax = 100000
        ElseIf GXMax >= 20001 Then
            GXMax = 50000
        ElseIf GXMax >= 10001 Then
            GXMax = 20000
        ElseIf GXMax >= 5001 Then
            GXMax = 10000
        ElseIf GXMax >= 1001 Then
            GXMax = 5000
        ElseIf GXMax >= 501 Then
            GXMax = 1000
        ElseIf GXMax >= 201 Then
            GXMax = 500
        ElseIf GXMax >= 101 Then
            GXMax = 200
        ElseIf GXMax >= 50.1 Then
            GXMax = 100
        ElseIf GXMax >= 20.1 Then
            GXMax = 50
        ElseIf GXMax >= 10.1 Then
            GXMax = 20
        End If
        GSU.XMax(GN) = GXMax

    End Sub

    ''' <summary>
    ''' Steps from LastFreq to the next labelled frequency in the series 10, 20, 50, 100, 500, 1000,
    ''' 5000, 10000, 20000, 50000, 100000, 200000. Callers loop by passing each result back in as
    ''' LastFreq. xpos is returned ByRef.
    ''' </summary>
    Function GetLogPlotFreq(ByVal AX As Short, ByVal LastFreq As Single, ByRef xpos As Single) As Single

        'If the last freq used to draw in this freq then this will return the lowest log plot freq valid for this Amp (Gain) -- The Log plots should be done outside this fn before calling this fn
        If LastFreq = 0 Then
            GetLogPlotFreq = 10
        ElseIf LastFreq < 10 Then
            GetLogPlotFreq = 10
        ElseIf LastFreq = 10 Then
            GetLogPlotFreq = 20
        ElseIf LastFreq = 20 Then
            GetLogPlotFreq = 50
        ElseIf LastFreq = 50 Then
            GetLogPlotFreq = 100
        ElseIf LastFreq = 100 Then
            GetLogPlotFreq = 500
        ElseIf LastFreq = 500 Then
            GetLogPlotFreq = 1000
        ElseIf LastFreq = 1000 Then
            GetLogPlotFreq = 5000
        ElseIf LastFreq = 5000 Then
            GetLogPlotFreq = 10000
        ElseIf LastFreq = 10000 Then
            GetLogPlotFreq = 20000
        ElseIf LastFreq = 20000 Then
            GetLogPlotFreq = 50000
        ElseIf LastFreq = 50000 Then
            GetLogPlotFreq = 100000
        ElseIf LastFreq = 100000 Then
            GetLogPlotFreq = 200000
        End If

        ' Uses the same log mapping as GetLogXPos, with the axis limits held in GSU. For example,
        ' XMin 10 and XMax 20000 with LastFreq 100 give 500 and xpos = log(50)/log(2000), about
        ' 0.515. A value past XMax gives an xpos above 1.
        xpos = (Math.Log(GetLogPlotFreq / GSU.XMin(AX)) / Math.Log(GSU.XMax(AX) / GSU.XMin(AX)))

    End Function
    ''' <summary>
    ''' Works like GetLogPlotFreq but with finer steps for grid lines: 1 to 9 times each decade from
    ''' 10 up to 50000, then 100000 and 110000. For example, LastFreq 300 returns 400. Unlisted
    ''' values again leave the result at 0.
    ''' </summary>
    Function GetLogPlotFreqForLines(ByVal AX As Short, ByVal LastFreq As Single, ByRef xpos As Single) As Single

        'If the last freq used to draw in this freq then this will return the lowest log plot freq valid for this Amp (Gain) -- The Log plots should be done outside this fn before calling this fn
        If LastFreq < 10 Then
            GetLogPlotFreqForLines = 10
        ElseIf LastFreq = 10 Then
            GetLogPlotFreqForLines = 20
        ElseIf LastFreq = 20 Then
            GetLogPlotFreqForLines = 30
        ElseIf LastFreq = 30 Then
            GetLogPlotFreqForLines = 40
        ElseIf LastFreq = 40 Then
            GetLogPlotFreqForLines = 50
        ElseIf LastFreq = 50 Then
            GetLogPlotFreqForLines = 60
        ElseIf LastFreq = 60 Then
            GetLogPlotFreqForLines = 70
        ElseIf LastFreq = 70 Then
            GetLogPlotFreqForLines = 80
        ElseIf LastFreq = 80 Then
            GetLogPlotFreqForLines = 90
        ElseIf LastFreq = 90 Then
            GetLogPlotFreqForLines = 100
        ElseIf LastFreq = 100 Then
            GetLogPlotFreqForLines = 200
        ElseIf LastFreq = 200 Then
            GetLogPlotFreqForLines = 300
        ElseIf LastFreq = 300 Then
            GetLogPlotFreqForLines = 400
        ElseIf LastFreq = 400 Then
            GetLogPlotFreqForLines = 500
        ElseIf LastFreq = 500 Then
            GetLogPlotFreqForLines = 600
        ElseIf LastFreq = 600 Then
            GetLogPlotFreqForLines = 700
        ElseIf LastFreq = 700 Then
            GetLogPlotFreqForLines = 800
        ElseIf LastFreq = 800 Then
            GetLogPlotFreqForLines = 900
        ElseIf LastFreq = 900 Then
            GetLogPlotFreqForLines = 1000
        ElseIf LastFreq = 1000 Then
            GetLogPlotFreqForLines = 2000
        ElseIf LastFreq = 2000 Then
            GetLogPlotFreqForLines = 3000
        ElseIf LastFreq = 3000 Then
            GetLogPlotFreqForLines = 4000
        ElseIf LastFreq = 4000 Then
            GetLogPlotFreqForLines = 5000
        ElseIf LastFreq = 5000 Then
            GetLogPlotFreqForLines = 6000
        ElseIf LastFreq = 6000 Then
            GetLogPlotFreqForLines = 7000
        ElseIf LastFreq = 7000 Then
            GetLogPlotFreqForLines = 8000
        ElseIf LastFreq = 8000 Then
            GetLogPlotFreqForLines = 9000
        ElseIf LastFreq = 9000 Then
            GetLogPlotFreqForLines = 10000
        ElseIf LastFreq = 10000 Then
            GetLogPlotFreqForLines = 20000
        ElseIf LastFreq = 20000 Then
            GetLogPlotFreqForLines = 30000
        ElseIf LastFreq = 30000 Then
            GetLogPlotFreqForLines = 40000
        ElseIf LastFreq = 40000 Then
            GetLogPlotFreqForLines = 50000
        ElseIf LastFreq = 50000 Then
            GetLogPlotFreqForLines = 100000
        ElseIf LastFreq = 100000 Then
            GetLogPlotFreqForLines = 110000
        End If

        xpos = (Math.Log(GetLogPlotFreqForLines / GSU.XMin(AX)) / Math.Log(GSU.XMax(AX) / GSU.XMin(AX)))

    End Function

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub frmSigMaker_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub frmSigMaker_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Writing the settings in FormClosing, before the form is destroyed, stores the current
        ' axis state for the next ReadSettings.
        WriteGraphSettings()

        PTMainForm.BringToFront()

    End Sub
    Private Sub frmSigMaker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' Stays True for the whole load so other code can tell setup from user changes. If an
            ' exception reaches the Catch below, it is left True.
            FormLoading = True

            Text = " Fabrikam Signal Maker"

            ' The graph arrays must be sized before ReadSettings fills GSU elements, or those
            ' element writes go out of range.
            DimGraphArrays()

            'Create the RS426 Response curve array
            RS426BResp(1, 1) = 10        'Frequency in Hz
            RS426BResp(1, 2) = -30   'Rolloff in dBr

            RS426BResp(2, 1) = 31.4
            RS426BResp(2, 2) = -12

            RS426BResp(3, 1) = 40
            RS426BResp(3, 2) = -6

            RS426BResp(4, 1) = 50
            RS426BResp(4, 2) = 0

            RS426BResp(5, 1) = 800
            RS426BResp(5, 2) = 0

            RS426BResp(6, 1) = 1000
            RS426BResp(6, 2) = 0

            RS426BResp(7, 1) = 1200
            RS426BResp(7, 2) = -1

            RS426BResp(8, 1) = 1600
            RS426BResp(8, 2) = -2

            RS426BResp(9, 1) = 2000
            RS426BResp(9, 2) = -3

            RS426BResp(10, 1) = 2500
            RS426BResp(10, 2) = -4

            RS426BResp(11, 1) = 3150
            RS426BResp(11, 2) = -5

            RS426BResp(12, 1) = 4000
            RS426BResp(12, 2) = -6

            RS426BResp(13, 1) = 5000
            RS426BResp(13, 2) = -7

            RS426BResp(14, 1) = 6300
            RS426BResp(14, 2) = -8

            RS426BResp(15, 1) = 8000
            RS426BResp(15, 2) = -9

            RS426BResp(16, 1) = 10000
            RS426BResp(16, 2) = -15

            RS426BResp(17, 1) = 12500
            RS426BResp(17, 2) = -20

            RS426BResp(18, 1) = 20000
            RS426BResp(18, 2) = -60


            'Sets up the IEC268-1 Response limits
            'For the SET -- If you don't know what this is, don't worry.
            IEC268_1(1, 1) = 10        'Frequency in Hz
            IEC268_1(1, 2) = -30   'Rolloff in dBr

            IEC268_1(2, 1) = 20
            IEC268_1(2, 2) = -13.5

            IEC268_1(3, 1) = 25
            IEC268_1(3, 2) = -10.2

            IEC268_1(4, 1) = 31.5
            IEC268_1(4, 2) = -7.4

            IEC268_1(5, 1) = 40
            IEC268_1(5, 2) = -5.2

            IEC268_1(6, 1) = 50
            IEC268_1(6, 2) = -3.5

            IEC268_1(7, 1) = 63
            IEC268_1(7, 2) = -2.3

            IEC268_1(8, 1) = 80
            IEC268_1(8, 2) = -1.4

            IEC268_1(9, 1) = 100
            IEC268_1(9, 2) = -0.9

            IEC268_1(10, 1) = 125
            IEC268_1(10, 2) = -0.5

            IEC268_1(11, 1) = 160
            IEC268_1(11, 2) = -0.2

            IEC268_1(12, 1) = 200
            IEC268_1(12, 2) = -0.1

            IEC268_1(13, 1) = 250
            IEC268_1(13, 2) = 0

            IEC268_1(14, 1) = 315
            IEC268_1(14, 2) = 0

            IEC268_1(15, 1) = 400
            IEC268_1(15, 2) = 0

            IEC268_1(16, 1) = 500
            IEC268_1(16, 2) = 0

            IEC268_1(17, 1) = 630
            IEC268_1(17, 2) = 0

            IEC268_1(18, 1) = 800
            IEC268_1(18, 2) = 0

            IEC268_1(19, 1) = 1000
            IEC268_1(19, 2) = -0.1

            IEC268_1(20, 1) = 1250
            IEC268_1(20, 2) = -0.3

            IEC268_1(21, 1) = 1600
            IEC268_1(21, 2) = -0.6

            IEC268_1(22, 1) = 2000
            IEC268_1(22, 2) = -1

            IEC268_1(23, 1) = 2500
            IEC268_1(23, 2) = -1.6

            IEC268_1(24, 1) = 3150
            IEC268_1(24, 2) = -2.5

            IEC268_1(25, 1) = 4000
            IEC268_1(25, 2) = -3.7

            IEC268_1(26, 1) = 5000
            IEC268_1(26, 2) = -5.1

            IEC268_1(27, 1) = 6300
            IEC268_1(27, 2) = -7

            IEC268_1(28, 1) = 8000
            IEC268_1(28, 2) = -9.4

            IEC268_1(29, 1) = 10000
            IEC268_1(29, 2) = -11.9

            IEC268_1(30, 1) = 12500
            IEC268_1(30, 2) = -14.8

            IEC268_1(31, 1) = 16000
            IEC268_1(31, 2) = -18.2

            IEC268_1(32, 1) = 20000
            IEC268_1(32, 2) = -21.6

            ' DrawGrid uses the axis limits that ReadSettings loads, so the read has to come
            ' first.
            ReadSettings()
            DrawGrid()

            ' The list order sets each entry's index, so any code that acts on the selected index
            ' depends on this order.
            cmbMTFreqSpace.Items.Add("Octave")
            cmbMTFreqSpace.Items.Add("1/2 Octave")
            cmbMTFreqSpace.Items.Add("1/2 Octave + 1 Bin")
            cmbMTFreqSpace.Items.Add("1/3 Octave")
            cmbMTFreqSpace.Items.Add("1/3 Octave + 1 Bin")
            cmbMTFreqSpace.Items.Add("1/6 Octave")
            cmbMTFreqSpace.Items.Add("1/12 Octave")
            cmbMTFreqSpace.Items.Add("1/24 Octave")
            cmbMTFreqSpace.Items.Add("All")
            cmbMTFreqSpace.Items.Add("Every Other Bin")
            cmbMTFreqSpace.Items.Add("Every Third Bin")
            cmbMTFreqSpace.Items.Add("Every Fourth Bin")
            cmbMTFreqSpace.Items.Add("Every Fifth Bin")
            cmbMTFreqSpace.Items.Add("Every Sixth Bin")
            cmbMTFreqSpace.Items.Add("Every Seventh Bin")
            cmbMTFreqSpace.Items.Add("Every Eighth Bin")
            cmbMTFreqSpace.Items.Add("Every Ninth Bin")
            cmbMTFreqSpace.Items.Add("Every Tenth Bin")

            Axisinfo.SampRate = 44100

            ' Resizes and reloads a second time; because Preserve keeps values, the arrays and GSU
            ' end up the same as after the first read.
            DimGraphArrays()

            ReadSettings()

            XAxisMin.Text = GSU.XMin(0)
            XAxisMax.Text = GSU.XMax(0)

            If GSU.XLog(0) = True Then
                chkXLog.CheckState = CheckState.Checked
            Else
                chkXLog.CheckState = CheckState.Unchecked
            End If

            ' Str puts a leading space before positive numbers, so these boxes show text such as "
            ' 10".
            Y0AxisMax.Text = Str(GSU.YMax(0))
            Y0AxisMin.Text = Str(GSU.YMin(0))

            'Initializes the sound port
            _dev = New Microsoft.DirectX.DirectSound.Device
            _dev.SetCooperativeLevel(Me.Handle, Microsoft.DirectX.DirectSound.CooperativeLevel.Priority)

            FormLoading = False

        Catch

            MsgBox("Error in frmSigMaker Load = " & ErrorToString)

        End Try

    End Sub
    ''' <summary>
    ''' Reads the first Y-axis and X-axis settings from a binary file, writing a default file first
    ''' if none exists. Errors are reported in a message box instead of being thrown, and file
    ''' number 1 is closed.
    ''' </summary>
    Sub ReadSettings()
        ' This reads/writes Graph settings for each Y-Axis.

        On Error GoTo err_

        Dim i As Short
        Dim SettingFileName As String

        ' The file lives under DataStoreRoot in a Settings folder. The FileExists test below
        ' decides whether defaults are written.
        SettingFileName = DataStoreRoot & "\Settings\SMGS" & ".tti"

        If Not My.Computer.FileSystem.FileExists(SettingFileName) Then
            ' The defaults are an empty Y axis from -90 to 10 and a log X axis from 10 to 20000.
            ' They are stored in the same field order that the read below expects.
            FileOpen(1, SettingFileName, OpenMode.Binary, OpenAccess.Default)

            ' These loops run only once, for axis 0, so only the first axis is ever saved or read.
            For i = 0 To 0
                GSU.NMeas(i) = 0
                GSU.YMax(i) = 10.0
                GSU.YMin(i) = -90.0

                FilePut(1, GSU.NMeas(i))
                FilePut(1, GSU.YMax(i))
                FilePut(1, GSU.YMin(i))

            Next i

            For i = 0 To 0
                GSU.XLog(i) = True
                GSU.XMax(i) = 20000
                GSU.XMin(i) = 10

                FilePut(1, GSU.XLog(i))
                FilePut(1, GSU.XMax(i))
                FilePut(1, GSU.XMin(i))

            Next i
            FileClose(1)
        End If

        ' Binary FileGet reads each field by its declared type in write order, so the order and
        ' types here must match what was written, or later values are read from the wrong bytes.
        FileOpen(1, SettingFileName, OpenMode.Binary, OpenAccess.Default)

        For i = 0 To 0

            FileGet(1, GSU.NMeas(i))
            FileGet(1, GSU.YMax(i))
            FileGet(1, GSU.YMin(i))

        Next i

        For i = 0 To 0

            FileGet(1, GSU.XLog(i))
            FileGet(1, GSU.XMax(i))
            FileGet(1, GSU.XMin(i))

        Next i

        ' This only ever sets the box; the form load then sets both checked and unchecked states
        ' from the loaded value.
        If GSU.XLog(0) = True Then
            chkXLog.Checked = True
        End If

        FileClose(1)


        Exit Sub

err_:
        MsgBox("Error ReadSetting Error = " & ErrorToString)
        ' Closing file number 1 here releases it even after a failure partway through, so the next
        ' FileOpen(1) does not fail.
        FileClose(1)


    End Sub
End Class
