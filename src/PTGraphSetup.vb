''' <summary>
''' Edits the axis limits, log X scale, axis visibility and right-axis data choices for one of three
''' graphs. Load copies the global GNN into GN, fills the controls from the GSU arrays, and builds
''' the two combo lists from block, impedance and sensor flags. While FormLoad is True, the checkbox
''' and radio handlers return early. Each edit is stored into GSU under GN, saved with
''' WriteGraphSettings, flagged with RefreshPTGraph, and followed by a PlotData call on the form
''' that owns the graph. The auto-set buttons and the scroll bar compute limits from the plotted
''' data arrays and write graph 0's GSU row; Load disables them and the combos when GN is 1 or 2.
''' </summary>
Friend Class PTGraphSetup
    Inherits System.Windows.Forms.Form
    Private FormLoad As Boolean   'used to determine if the initializing load is occuring
    ''' <summary>
    ''' Graph number taken from GNN on load and used as the first index of every GSU entry that the
    ''' OK/Apply path and the checkboxes touch; 0 is the graph whose settings mirror PTMainForm's X
    ''' fields.
    ''' </summary>
    Dim GN As Short
    Dim LoadForm As Boolean 'redundant
    ''' <summary>
    ''' Command1 is a control array. Indexes 0 and 2 validate the boxes and store them, and any
    ''' other index skips straight to saving and replotting. Index 2 then leaves the form open,
    ''' while every other index closes it.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Dim Index As Short = Command1.GetIndex(eventSender)
        Dim i, j As Short
        Dim X As Boolean
        If Index = 0 Or Index = 2 Then
            ' Val turns non-numeric or blank text into 0, so two blank boxes give 0 >= 0 and are
            ' rejected. On rejection nothing is stored or saved.
            If Val(XAxisMin.Text) >= Val(XAxisMax.Text) Then
                MsgBox("Invalid Horizontal Axis Limits")
                Exit Sub
            End If
            ' For the main graph the range field is the width, so Min 10 and Max 60 give
            ' PTPlotRange 50 and PTPlotXMax 60. These two fields are written before the log check
            ' below, so they keep the new values even if that check then exits.
            If GN = 0 Then
                PTMainForm.PTPlotRange.Text = Val(XAxisMax.Text) - Val(XAxisMin.Text)
                PTMainForm.PTPlotXMax.Text = Val(XAxisMax.Text)
            End If
            ' A log axis cannot start at or below zero, so a checked log box needs a minimum
            ' greater than 0.
            If chkXLog.CheckState = System.Windows.Forms.CheckState.Checked And Val(XAxisMin.Text) <= 0 Then
                MsgBox("Invalid Horizontal Axis Min.  Must be > 0 for log scale.")
                Exit Sub
            Else
                If chkXLog.CheckState = System.Windows.Forms.CheckState.Checked Then
                    GSU.XLog(GN, 0) = True
                Else
                    GSU.XLog(GN, 0) = False
                End If
            End If
            ' Only the X axis and the primary Y axis are checked for min < max. The Y1 and Y2
            ' pairs are stored as typed.
            If Val(Y0AxisMin.Text) >= Val(Y0AxisMax.Text) Then
                MsgBox("Invalid Primary Vertical Axis Limits")
                Exit Sub
            End If
            GSU.YMax(GN, 0) = Val(Y0AxisMax.Text)
            GSU.YMin(GN, 0) = Val(Y0AxisMin.Text)
            GSU.YMax(GN, 1) = Val(Y1AxisMax.Text)
            GSU.YMin(GN, 1) = Val(Y1AxisMin.Text)
            GSU.YMax(GN, 2) = Val(Y2AxisMax.Text)
            GSU.YMin(GN, 2) = Val(Y2AxisMin.Text)
            GSU.XMax(GN, 0) = Val(XAxisMax.Text)
            GSU.XMin(GN, 0) = Val(XAxisMin.Text)
        End If
        ' Routing uses the global GNN, not the local GN: 0 goes to PTMainForm, 1 goes to
        ' frmSigMaker, and any other value goes to frmSSPGraph.
        RefreshPTGraph = True
        WriteGraphSettings(GN)
        If GNN = 0 Then
            PTMainForm.PlotData(0, 0, 99, False)
            PTMainForm.BringToFront()
        Else
            If GNN = 1 Then
                frmSigMaker.PlotData(1, 0, 2, False)
                frmSigMaker.BringToFront()
            Else
                frmSSPGraph.PlotData(2, 0, 0, False)
            End If
        End If
        ' Index 2 acts as Apply: values are saved and replotted but the form stays open.
        If Index <> 2 Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' No work is done on activation; all control filling happens in Load.
    ''' </summary>
    Private Sub PTGraphSetup_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub
    Private Sub PTGraphSetup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i, k, j As Short
        Dim X1, PlotOK As Boolean
        Dim ii As Integer
        Dim Thand, aNum As Short

        ' CMonOnly runs before FormLoad is set. The radio and checkbox assignments here therefore
        ' fire their change handlers, and those handlers see GN still at its default 0 because GN
        ' is only set further down.
        If CMonOnly Then
            Me.Frame3.Text = "Vertical Axis"
            Me.RadioButton2.Checked = True
            Me.RadioButton1.Visible = False
            Me.RadioButton2.Visible = False
            Me.RadioButton3.Visible = False
            chkY2AxisVisible.Checked = False
            chkY1AxisVisible.Checked = False
        End If

        ' From here until the end of Load, the checkbox and radio handlers return at once. The
        ' combo update routines test FormLoad only around ReadSSPsFromFile.
        FormLoad = True
        ' The empty Catch swallows any exception, so a failure leaves the remaining controls
        ' unfilled. FormLoad is still cleared because that assignment sits outside the Try.
        Try
            GN = GlobalsMod.GNN
            ' Graphs 1 and 2 get a reduced layout: the data-choice groups, combos, auto-set
            ' buttons and radios are disabled or hidden.
            If GN = 1 Or GN = 2 Then
                GroupBox1.Enabled = False
                GroupBox2.Enabled = False
                GroupBox1.Width = Frame9.Width
                GroupBox2.Width = Frame9.Width
                ComboBox1.Visible = False
                ComboBox2.Visible = False
                AutoSetX.Enabled = False
                AutoSetY0.Enabled = False
                AutoSetY1.Enabled = False
                AutoSetY2.Enabled = False
                RadioButton1.Visible = False
                RadioButton2.Visible = False
                RadioButton3.Visible = False
                ' Frame3 takes 60% of the form width. For example, a 500-pixel form gives a
                ' 300-pixel frame, and both buttons start half a button width to the right of its
                ' edge.
                Frame3.Width = Me.Width * 0.6
                _Command1_2.Left = Frame3.Right + _Command1_2.Width * 0.5
                _Command1_0.Left = Frame3.Right + _Command1_2.Width * 0.5
            Else

                GroupBox1.Width = Me.Width * 0.9
                GroupBox2.Width = Me.Width * 0.9
                ' After these lines both combos end up visible and empty, ready to be refilled.
                ComboBox1.Visible = False
                ComboBox2.Visible = False

                ComboBox1.Items.Clear()
                ComboBox2.Items.Clear()

                'Define Items for ComboBox1 and ComboBox2
                ComboBox1.Visible = True
                ComboBox2.Visible = True
                ' These flags are OR-ed across all blocks. PlotOK becomes True if any block uses
                ' SSP monitoring. X1 becomes False once any such block has FullSSPModel = 1. ii
                ' becomes 1 for any pilot-tone impedance check, and Thand becomes 1 for any
                ' voice-coil temperature measurement.
                X1 = True
                PlotOK = False
                ii = 0
                Thand = False
                aNum = False
                For i = 0 To PT.TotBlocks - 1
                    If PT.UseSSPMon(i) = 1 Then
                        PlotOK = True
                        If PT.FullSSPModel(i) = 1 Then
                            X1 = False
                        End If
                    End If
                    If PT2.CheckImpWithPilotTone(i) Then
                        ii = 1
                    End If
                    If PT.MeasureVCTemp(i) Then
                        Thand = 1
                    End If
                Next i

                ' Voltage takes precedence over power, and when neither flag is set RadioButton2
                ' is chosen. The radio handler gives RadioButton1 the Vrms label, RadioButton3 Pwr
                ' and RadioButton2 Irms.
                If PlotVData Then
                    RadioButton1.Checked = True
                    RadioButton2.Checked = False
                    RadioButton3.Checked = False
                Else
                    If PlotPower Then
                        RadioButton1.Checked = False
                        RadioButton2.Checked = False
                        RadioButton3.Checked = True
                    Else
                        RadioButton1.Checked = False
                        RadioButton2.Checked = True
                        RadioButton3.Checked = False
                    End If
                End If
                ' The SSP entries must come first and run in label order from 1, because the
                ' update routines turn SelectedIndex 0 into SSP label 1. X1 keeps the list at
                ' labels 1 to 5, and a full model block extends it to 1 to 15.
                If PlotOK Then
                    If X1 Then
                        ComboBox1.Items.Add(PT.SSPLabels(1) & "[" & PT.SSPLabelUnits(1) & "]")
                        ComboBox2.Items.Add(PT.SSPLabels(1) & "[" & PT.SSPLabelUnits(1) & "]")
                        ComboBox1.Items.Add(PT.SSPLabels(2) & "[" & PT.SSPLabelUnits(2) & "]")
                        ComboBox2.Items.Add(PT.SSPLabels(2) & "[" & PT.SSPLabelUnits(2) & "]")
                        ComboBox1.Items.Add(PT.SSPLabels(3) & "[" & PT.SSPLabelUnits(3) & "]")
                        ComboBox2.Items.Add(PT.SSPLabels(3) & "[" & PT.SSPLabelUnits(3) & "]")
                        ComboBox1.Items.Add(PT.SSPLabels(4) & "[" & PT.SSPLabelUnits(4) & "]")
                        ComboBox2.Items.Add(PT.SSPLabels(4) & "[" & PT.SSPLabelUnits(4) & "]")
                        ComboBox1.Items.Add(PT.SSPLabels(5) & "[" & PT.SSPLabelUnits(5) & "]")
                        ComboBox2.Items.Add(PT.SSPLabels(5) & "[" & PT.SSPLabelUnits(5) & "]")
                    Else
                        For i = 1 To 15
                            ComboBox1.Items.Add(PT.SSPLabels(i) & "[" & PT.SSPLabelUnits(i) & "]")
                            ComboBox2.Items.Add(PT.SSPLabels(i) & "[" & PT.SSPLabelUnits(i) & "]")
                        Next i
                    End If
                End If

                ' ii, Thand and PlotOK are numeric or Boolean values combined with And. With Thand
                ' = 1 and PlotOK = True (-1), 1 And -1 = 1, which counts as True.
                If ii Then ' impedance data available
                    ComboBox1.Items.Add("RefImp[Ohms]")
                    ComboBox2.Items.Add("RefImp[Ohms]")
                End If
                If Thand And ii Then
                    ComboBox1.Items.Add("VCT(RefImp)[C]")
                    ComboBox2.Items.Add("VCT(RefImp)[C]")
                End If
                If Thand And PlotOK Then
                    ComboBox1.Items.Add("VCT(Re)[C]")
                    ComboBox2.Items.Add("VCT(Re)[C]")
                End If
                aNum = False
                ' aNum becomes True as soon as any sensor number below maxchannels has at least
                ' one tracking channel.
                For i = 0 To maxchannels - 1
                    If AnyChannelAttachedToThisSensor(i) Then
                        aNum = True
                        Exit For
                    End If
                Next i

                ' Only this branch, reached when GN is neither 1 nor 2, reloads the stored
                ' settings, and it does so before the ViewParameter values below are read.
                ReadGraphSettings(GN) ''load graph data

                ' View codes: 1 to 99 are SSP labels, 100 to 199 are temperature sensors (sensor
                ' index = code - 100), 200 to 299 are humidity sensors (index = code - 200), 300
                ' is RefImp, 400 is VCT(RefImp), 401 is VCT(Re) and 10000 is none.
                If PT.ViewParameter1 < 100 And PlotOK And PT.ViewParameter1 > 0 Then
                    ' Example: ViewParameter1 = 3 shows SSP label 3 followed by its units in
                    ' brackets.
                    ComboBox1.Text = PT.SSPLabels(PT.ViewParameter1) & "[" & PT.SSPLabelUnits(PT.ViewParameter1) & "]"
                Else
                    If PT.ViewParameter1 > 199 And PT.ViewParameter1 < 300 And aNum Then
                        ' Precedence matters here: 199.ToString runs first and the subtraction
                        ' then converts back to a number. So 203 gives "Humidity(4) - " plus
                        ' THSensorID(3), a 1-based number for the 0-based sensor index.
                        ComboBox1.Text = "Humidity(" & PT.ViewParameter1 - 199.ToString & ") - " & PT.THSensorID(PT.ViewParameter1 - 200)
                    Else
                        If PT.ViewParameter1 = 300 And ii Then
                            ComboBox1.Text = "RefImp(Ohms)"
                        Else
                            If PT.ViewParameter1 = 400 And Thand Then
                                ComboBox1.Text = "VCT(RefImp)[C]"
                            Else
                                If PT.ViewParameter1 = 401 And Thand Then
                                    ComboBox1.Text = "VCT(Re)[C]"
                                Else
                                    If aNum And PT.ViewParameter1 > 99 And PT.ViewParameter1 < 200 Then
                                        ComboBox1.Text = "Temp(" & PT.ViewParameter1 - 99.ToString & ") - " & PT.THSensorID(PT.ViewParameter1 - 100)
                                    Else
                                        ' The prompt appears when a code has no matching data
                                        ' source. The no-data text appears only when there are
                                        ' neither SSP blocks nor attached sensors.
                                        If aNum Or (PlotOK) Then
                                            ComboBox1.Text = "Select Plot Param."
                                        Else
                                            ComboBox1.Text = "No SSP/Sensor data"
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                ' Same mapping for the second right axis.
                If PT.ViewParameter2 < 100 And PlotOK And PT.ViewParameter2 > 0 Then
                    ' Any code from 1 to 99 is shown as an SSP label only while some block uses
                    ' SSP monitoring.
                    ComboBox2.Text = PT.SSPLabels(PT.ViewParameter2) & "[" & PT.SSPLabelUnits(PT.ViewParameter2) & "]"
                Else
                    If PT.ViewParameter2 > 199 And PT.ViewParameter2 < 300 And aNum Then
                        ComboBox2.Text = "Humidity(" & PT.ViewParameter2 - 199.ToString & ") - " & PT.THSensorID(PT.ViewParameter2 - 200)
                    Else
                        If PT.ViewParameter2 = 300 And ii Then
                            ComboBox2.Text = "RefImp(Ohms)"
                        Else
                            If PT.ViewParameter2 = 400 And Thand Then
                                ComboBox2.Text = "VCT(RefImp)[C]"
                            Else
                                If PT.ViewParameter2 = 401 And Thand Then
                                    ComboBox2.Text = "VCT(Re)[C]"
                                Else
                                    If aNum And PT.ViewParameter2 > 99 And PT.ViewParameter2 < 200 Then
                                        ComboBox2.Text = "Temp(" & PT.ViewParameter2 - 99.ToString & ") - " & PT.THSensorID(PT.ViewParameter2 - 100)
                                    Else
                                        If aNum Or (PlotOK) Then
                                            ComboBox2.Text = "Select Plot Param."
                                        Else
                                            ComboBox2.Text = "No SSP/Sensor data"
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' Sensor entries are appended after the SSP, impedance and VCT entries, and only for
            ' graph 0. Each needs an active sensor with an attached channel; SensorType 0 is
            ' temperature and anything else is humidity. For example, k = 2 gives "Temp(3) -" plus
            ' the ID, and the update routines parse that 3 back out.
            If GN = 0 Then
                For k = 0 To maxchannels - 1
                    If PT.SensorActive(k) Then
                        If AnyChannelAttachedToThisSensor(k) Then
                            If PT.SensorType(k) = 0 Then
                                ComboBox1.Items.Add("Temp(" & k + 1.ToString & ") -" & PT.THSensorID(k))
                                ComboBox2.Items.Add("Temp(" & k + 1.ToString & ") -" & PT.THSensorID(k))
                            Else
                                ComboBox1.Items.Add("Humidity(" & k + 1.ToString & ") -" & PT.THSensorID(k))
                                ComboBox2.Items.Add("Humidity(" & k + 1.ToString & ") -" & PT.THSensorID(k))
                            End If
                        End If
                    End If
                Next k
            End If


            ' btnTempUnits_Click decides which way to toggle by reading this text, so the text
            ' must match the current unit setting.
            If TempUnitsInFarenheight Then
                btnTempUnits.Text = "T Units (deg F)"
            Else
                btnTempUnits.Text = "T Units (deg C)"
            End If

            ' The X boxes get the plain conversion, while the Y boxes use Str, which puts a
            ' leading space before positive numbers (5 becomes " 5"). Val ignores that space when
            ' the values are read back.
            XAxisMin.Text = GSU.XMin(GN, 0)
            XAxisMax.Text = GSU.XMax(GN, 0)

            If GSU.XLog(GN, 0) Then
                chkXLog.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkXLog.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If GSU.YVisible(GN, 0) Then
                chkY0AxisVisible.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkY0AxisVisible.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If GSU.YVisible(GN, 1) Then
                chkY1AxisVisible.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkY1AxisVisible.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If GSU.YVisible(GN, 2) Then
                chkY2AxisVisible.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkY2AxisVisible.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            Y0AxisMax.Text = Str(GSU.YMax(GN, 0))
            Y0AxisMin.Text = Str(GSU.YMin(GN, 0))
            Y1AxisMax.Text = Str(GSU.YMax(GN, 1))
            Y1AxisMin.Text = Str(GSU.YMin(GN, 1))
            Y2AxisMax.Text = Str(GSU.YMax(GN, 2))
            Y2AxisMin.Text = Str(GSU.YMin(GN, 2))
            ' This keeps the main form's fields consistent with the stored limits. For example,
            ' XMin 10 and XMax 60 give PTPlotXMax "60" and PTPlotRange 50.
            If GN = 0 Then
                PTMainForm.PTPlotXMax.Text = GSU.XMax(GN, 0).ToString
                PTMainForm.PTPlotRange.Text = GSU.XMax(GN, 0) - GSU.XMin(GN, 0)
            End If
        Catch
        End Try

        ' In CMonOnly mode the voltage flag is cleared after everything else has loaded, whatever
        ' radio state was set earlier.
        If CMonOnly Then
            Me.Height = 300
            PlotVData = False
        End If


        FormLoad = False
    End Sub
    ''' <summary>
    ''' Returns True on the first channel p for which TrackThisSensorWithThisChannel(SensorNumb, p)
    ''' is set. It returns False when no channel tracks the sensor or when maxchannels is 0.
    ''' </summary>
    Private Function AnyChannelAttachedToThisSensor(ByVal SensorNumb As Short) As Boolean
        Dim p As Short
        AnyChannelAttachedToThisSensor = False
        For p = 0 To maxchannels - 1
            If PT.TrackThisSensorWithThisChannel(SensorNumb, p) Then
                AnyChannelAttachedToThisSensor = True
                Exit For
            End If
        Next p
    End Function
    ''' <summary>
    ''' Pressing Enter (key code 13) in any limit box works like clicking Command1 index 0:
    ''' validate, store, save, replot and close.
    ''' </summary>
    Private Sub XAxisMax_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles XAxisMax.KeyUp
        Dim KeyCode As Short = eventArgs.KeyCode
        ' Integer division by &H10000 moves the modifier flags down, so Shift, Control and Alt
        ' become 1, 2 and 4.
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim Index As Short

        If KeyCode = 13 Then
            Command1_Click(Command1.Item(0), New System.EventArgs())
        End If
    End Sub
    Private Sub XAxisMin_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles XAxisMin.KeyUp
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim Index As Short

        If KeyCode = 13 Then
            Command1_Click(Command1.Item(0), New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' The Y1 and Y2 boxes are not range-checked by Command1_Click, so Enter here stores whatever
    ''' limits were typed.
    ''' </summary>
    Private Sub Y2AxisMax_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Y2AxisMax.KeyUp
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim Index As Short

        If KeyCode = 13 Then
            Command1_Click(Command1.Item(0), New System.EventArgs())
        End If
    End Sub
    Private Sub Y2AxisMin_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Y2AxisMin.KeyUp
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim Index As Short

        If KeyCode = 13 Then
            Command1_Click(Command1.Item(0), New System.EventArgs())
        End If
    End Sub
    Private Sub Y1AxisMax_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Y1AxisMax.KeyUp
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim Index As Short

        If KeyCode = 13 Then
            Command1_Click(Command1.Item(0), New System.EventArgs())
        End If
    End Sub
    Private Sub Y1AxisMin_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Y1AxisMin.KeyUp
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim Index As Short

        If KeyCode = 13 Then
            Command1_Click(Command1.Item(0), New System.EventArgs())
        End If
    End Sub
    Private Sub Y0AxisMax_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Y0AxisMax.KeyUp
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim Index As Short

        If KeyCode = 13 Then
            Command1_Click(Command1.Item(0), New System.EventArgs())
        End If
    End Sub
    Private Sub Y0AxisMin_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Y0AxisMin.KeyUp
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim Index As Short

        If KeyCode = 13 Then
            Command1_Click(Command1.Item(0), New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Passes graph number 1 to WriteGraphSettings, whatever GN is.
    ''' </summary>
    Private Sub _Command1_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Command1_0.Click
        WriteGraphSettings(1)
    End Sub
    ''' <summary>
    ''' The checkbox handlers write straight into GSU for GN but neither save nor replot. The change
    ''' reaches storage on the next WriteGraphSettings call, made by OK/Apply, a combo change or an
    ''' auto-set.
    ''' </summary>
    Private Sub chkXLog_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkXLog.CheckedChanged

        If FormLoad Then Exit Sub

        If chkXLog.Checked Then
            GSU.XLog(GN, 0) = True
        Else
            GSU.XLog(GN, 0) = False
        End If
    End Sub
    ''' <summary>
    ''' The primary-axis visibility also gates AutoSetY0, which returns when this box is unchecked.
    ''' </summary>
    Private Sub chkY0AxisVisible_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkY0AxisVisible.CheckedChanged

        If FormLoad Then Exit Sub
        If chkY0AxisVisible.Checked Then
            GSU.YVisible(GN, 0) = True
        Else
            GSU.YVisible(GN, 0) = False
        End If

    End Sub
    ''' <summary>
    ''' The same flag gates AutoSetY1.
    ''' </summary>
    Private Sub chkY1AxisVisible_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkY1AxisVisible.CheckedChanged
        If FormLoad Then Exit Sub
        If chkY1AxisVisible.Checked Then
            GSU.YVisible(GN, 1) = True
        Else
            GSU.YVisible(GN, 1) = False
        End If
    End Sub
    ''' <summary>
    ''' The same flag gates AutoSetY2.
    ''' </summary>
    Private Sub chkY2AxisVisible_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkY2AxisVisible.CheckedChanged
        If FormLoad Then Exit Sub
        If chkY2AxisVisible.Checked Then
            GSU.YVisible(GN, 2) = True
        Else
            GSU.YVisible(GN, 2) = False
        End If
    End Sub
    ''' <summary>
    ''' ComboBox1 drives the first right axis: ViewParameter1 and YLabel index 1.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ComboBox1Update()
    End Sub
    ''' <summary>
    ''' Maps ComboBox2's text back to a ViewParameter2 code and an axis 2 label, then saves and
    ''' replots. The code starts at 10000, the none code, before any test runs.
    ''' </summary>
    Private Sub ComboBox2Update()
        Dim j, i, tempnum As Short
        Dim X1 As Boolean
        PT.ViewParameter2 = 10000
        ' The test order matters: "VCT(RefImp)[C]" is checked before "RefImp" because the VCT text
        ' also contains "RefImp".
        If ComboBox2.Text.Contains("Temp") And Not (ComboBox2.Text.Contains("VCTemp")) Then
            ' IndexOf is zero-based and Mid is one-based, so +2 starts just after "(". For
            ' "Temp(3) -id", IndexOf gives 4, Mid(…, 6, 2) gives "3)", and Val gives 3. The code
            ' becomes 102, which the load mapping turns back into sensor index 2. Only two digits
            ' are read.
            tempnum = Val(Mid(ComboBox2.Text, ComboBox2.Text.IndexOf("(") + 2, 2))
            PT.ViewParameter2 = tempnum + 99
            If TempUnitsInFarenheight Then
                GSU.YLabel(GN, 2) = "Deg F(" & tempnum.ToString & ")"
            Else
                GSU.YLabel(GN, 2) = "Deg C(" & tempnum.ToString & ")"
            End If
        Else
            If ComboBox2.Text.Contains("Humidity") Then
                ' For "Humidity(12) -id", IndexOf gives 8, the read starts at 10, and "12" gives
                ' code 211, which is sensor index 11.
                tempnum = Val(Mid(ComboBox2.Text, ComboBox2.Text.IndexOf("(") + 2, 2))
                PT.ViewParameter2 = tempnum + 199
                GSU.YLabel(GN, 2) = "%RH(" & tempnum.ToString & ")"
            Else
                If ComboBox2.Text.Contains("VCT(RefImp)[C]") Then
                    PT.ViewParameter2 = 400
                    GSU.YLabel(GN, 2) = "VCTRI(C)"
                Else
                    If ComboBox2.Text.Contains("RefImp") Then
                        PT.ViewParameter2 = 300
                        GSU.YLabel(GN, 2) = "RI(Ohms)"
                    Else
                        If ComboBox2.Text.Contains("VCT(Re)[C]") Then
                            PT.ViewParameter2 = 401
                            GSU.YLabel(GN, 2) = "VCTRe(C)"
                        Else
                            ' Whatever falls through is taken as an SSP entry by position, so
                            ' index 0 becomes label 1. With no selection, SelectedIndex is -1 and
                            ' the code becomes 0.
                            PT.ViewParameter2 = ComboBox2.SelectedIndex + 1
                            GSU.YLabel(GN, 2) = PT.SSPLabels(PT.ViewParameter2)
                            For i = 0 To PT.TotBlocks - 1
                                ' SSP data is reloaded from file for every monitored block, except
                                ' during form load.
                                If PT.UseSSPMon(i) = 1 And Not FormLoad Then
                                    PTMainForm.ReadSSPsFromFile(i)
                                End If
                            Next i
                        End If
                    End If
                End If
            End If
        End If
        RefreshPTGraph = True
        WriteGraphSettings(GN)
        ' Unlike Command1_Click, any GNN other than 0 is sent to frmSigMaker here.
        If GNN = 0 Then
            PTMainForm.PlotData(0, 0, 99, False)
            PTMainForm.BringToFront()
        Else
            frmSigMaker.PlotData(1, 0, 2, False)
            frmSigMaker.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Same mapping as ComboBox2Update, but it writes ViewParameter1 and YLabel index 1.
    ''' </summary>
    Private Sub ComboBox1Update()
        Dim j, i, tempnum As Short
        Dim X1 As Boolean
        PT.ViewParameter1 = 10000
        If ComboBox1.Text.Contains("Temp") And Not (ComboBox1.Text.Contains("VCTemp")) Then
            ' The parse is identical to ComboBox2Update: the one or two digits after "(" plus 99
            ' give codes 100 and up for temperature.
            tempnum = Val(Mid(ComboBox1.Text, ComboBox1.Text.IndexOf("(") + 2, 2))
            PT.ViewParameter1 = tempnum + 99
            If TempUnitsInFarenheight Then
                GSU.YLabel(GN, 1) = "Deg F(" & tempnum.ToString & ")"
            Else
                GSU.YLabel(GN, 1) = "Deg C(" & tempnum.ToString & ")"
            End If
        Else
            If ComboBox1.Text.Contains("Humidity") Then
                tempnum = Val(Mid(ComboBox1.Text, ComboBox1.Text.IndexOf("(") + 2, 2))
                PT.ViewParameter1 = tempnum + 199
                GSU.YLabel(GN, 1) = "%RH(" & tempnum.ToString & ")"
            Else
                If ComboBox1.Text.Contains("VCT(RefImp)[C]") Then
                    PT.ViewParameter1 = 400
                    GSU.YLabel(GN, 1) = "VCTRI(C)"
                Else
                    If ComboBox1.Text.Contains("RefImp") Then
                        PT.ViewParameter1 = 300
                        GSU.YLabel(GN, 1) = "RI(Ohms)"
                    Else
                        If ComboBox1.Text.Contains("VCT(Re)[C]") Then
                            PT.ViewParameter1 = 401
                            GSU.YLabel(GN, 1) = "VCTRe(C)"
                        Else
                            ' This relies on the SSP labels being the first entries in ComboBox1.
                            PT.ViewParameter1 = ComboBox1.SelectedIndex + 1
                            GSU.YLabel(GN, 1) = PT.SSPLabels(PT.ViewParameter1)
                            For i = 0 To PT.TotBlocks - 1
                                If PT.UseSSPMon(i) = 1 And Not FormLoad Then
                                    PTMainForm.ReadSSPsFromFile(i)
                                End If
                            Next i
                        End If
                    End If
                End If
            End If
        End If
        RefreshPTGraph = True
        WriteGraphSettings(GN)
        If GNN = 0 Then
            PTMainForm.PlotData(0, 0, 99, False)
            PTMainForm.BringToFront()
        Else
            frmSigMaker.PlotData(1, 0, 2, False)
            frmSigMaker.BringToFront()
        End If
    End Sub
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        ComboBox2Update()
    End Sub
    ''' <summary>
    ''' Sets the X axis to run from 0 to the largest final X value found. With last values 12.5 and
    ''' 40, the box shows "40.00". The results go to graph 0's GSU row.
    ''' </summary>
    Private Sub AutoSetX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoSetX.Click
        Dim j, X As Long
        Dim i, k As Short
        Dim MaxX As Single

        ' "All" selects every block. Otherwise the block whose name matches is used, and if none
        ' matches, i and k stay 0.
        If PTMainForm.cmbMainBlockSelector.Text = "All" Then
            i = 0
            k = PT.TotBlocks - 1
        Else
            For j = 0 To PT.TotBlocks - 1
                If PT.BlockName(j) = PTMainForm.cmbMainBlockSelector.Text Then
                    i = j
                    k = j
                    Exit For
                End If
            Next j
        End If
        ' The channel scan does not depend on j. It reads each channel's last point (TimerPointNum
        ' - 1), but only for channels with more than one point.
        For j = i To k
            For X = 0 To maxchannels - 1
                If PT.TimerPointNum(X) > 1 Then
                    ' MaxX starts at 0, so negative final values never raise it.
                    If XData(0, X, PT.TimerPointNum(X) - 1) > MaxX Then MaxX = XData(0, X, PT.TimerPointNum(X) - 1)
                End If
            Next X
        Next j
        XAxisMax.Text = Format(MaxX, "0.00")
        GSU.XMax(0, 0) = MaxX
        XAxisMin.Text = "0.00"
        GSU.XMin(0, 0) = 0
        RefreshPTGraph = True
        WriteGraphSettings(GN)
        If GNN = 0 Then
            PTMainForm.PlotData(0, 0, 99, False)
            PTMainForm.BringToFront()
        Else
            frmSigMaker.PlotData(1, 0, 2, False)
            frmSigMaker.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Rescales the primary axis from 0 to 110% of the largest plotted value over the channels
    ''' belonging to the selected blocks.
    ''' </summary>
    Private Sub AutoSetY0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoSetY0.Click
        Dim j, X, m As Long
        Dim i, k As Short
        Dim MaxY As Single
        If Not chkY0AxisVisible.Checked Then Exit Sub
        If PTMainForm.cmbMainBlockSelector.Text = "All" Then
            i = 0
            k = PT.TotBlocks - 1
        Else
            For j = 0 To PT.TotBlocks - 1
                If PT.BlockName(j) = PTMainForm.cmbMainBlockSelector.Text Then
                    i = j
                    k = j
                    Exit For
                End If
            Next j
        End If
        For j = i To k
            For X = 0 To maxchannels - 1
                If PT.Block(X) = j Then
                    For m = 0 To PT.TimerPointNum(X)
                        ' RadioButton1 (voltage) reads VData. Both other modes read YData row 0.
                        If RadioButton1.Checked Then
                            ' A -9999 marker ends this channel's points; the next channel is scanned.
                            If VData(X, m) = -9999 Then Exit For
                            If VData(X, m) > MaxY Then MaxY = VData(X, m)
                        Else
                            If YData(0, X, m) = -9999 Then Exit For
                            If YData(0, X, m) > MaxY Then MaxY = YData(0, X, m)
                        End If
                    Next m
                End If
            Next X
        Next j
        ' An all-zero or all-negative scan leaves MaxY at 0, and the limits are left unchanged.
        If MaxY = 0.0! Then Exit Sub
        ' The stored maximum is read back from the one-decimal text, so it is rounded. For
        ' example, 2.34 × 1.1 = 2.574 shows "2.6" and stores 2.6.
        Y0AxisMax.Text = Format(MaxY * 1.1, "0.0")
        GSU.YMax(0, 0) = Val(Y0AxisMax.Text)
        Y0AxisMin.Text = "0.00"
        GSU.YMin(0, 0) = 0
        RefreshPTGraph = True
        WriteGraphSettings(GN)
        If GNN = 0 Then
            PTMainForm.PlotData(0, 0, 99, False)
            PTMainForm.BringToFront()
        Else
            frmSigMaker.PlotData(1, 0, 2, False)
            frmSigMaker.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Rescales the first right axis from 0 to 110% of the largest value of the chosen SSP
    ''' parameter across the selected blocks.
    ''' </summary>
    Private Sub AutoSetY1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoSetY1.Click
        Dim j, X, m As Long
        Dim i, k As Short
        Dim MaxY As Single
        If Not chkY1AxisVisible.Checked Then Exit Sub
        If PTMainForm.cmbMainBlockSelector.Text = "All" Then
            i = 0
            k = PT.TotBlocks - 1
        Else
            For j = 0 To PT.TotBlocks - 1
                If PT.BlockName(j) = PTMainForm.cmbMainBlockSelector.Text Then
                    i = j
                    k = j
                    Exit For
                End If
            Next j
        End If
        ' SSP codes below 100 scan SSPs from point 0 to SSPPntNumber - 1. Sensor, impedance, VCT
        ' and none codes use a fixed 150, which gives 165.
        If PT.ViewParameter1 < 100 Then
            For j = i To k
                For X = 0 To maxchannels - 1
                    If PT.Block(X) = j Then
                        For m = 0 To PT.SSPPntNumber(X) - 1
                            If PT.SSPs(X, PT.ViewParameter1, m) > MaxY Then MaxY = PT.SSPs(X, PT.ViewParameter1, m)
                        Next m
                    End If
                Next X
            Next j
            If MaxY <= 0 Then Exit Sub
        Else
            MaxY = 150
        End If
        Y1AxisMax.Text = Format(MaxY * 1.1, "0.00")
        ' Unlike AutoSetY0, the stored value is the unrounded product, while the box shows two
        ' decimals.
        GSU.YMax(0, 1) = MaxY * 1.1
        Y1AxisMin.Text = "0.00"
        GSU.YMin(0, 1) = 0
        RefreshPTGraph = True
        WriteGraphSettings(GN)
        If GNN = 0 Then
            PTMainForm.PlotData(0, 0, 99, False)
            PTMainForm.BringToFront()
        Else
            frmSigMaker.PlotData(1, 0, 2, False)
            frmSigMaker.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Same as AutoSetY1, but it uses ViewParameter2 and axis index 2.
    ''' </summary>
    Private Sub AutoSetY2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoSetY2.Click
        Dim j, X, m As Long
        Dim i, k As Short
        Dim MaxY As Single
        If Not chkY2AxisVisible.Checked Then Exit Sub
        If PTMainForm.cmbMainBlockSelector.Text = "All" Then
            i = 0
            k = PT.TotBlocks - 1
        Else
            For j = 0 To PT.TotBlocks - 1
                If PT.BlockName(j) = PTMainForm.cmbMainBlockSelector.Text Then
                    i = j
                    k = j
                    Exit For
                End If
            Next j
        End If
        If PT.ViewParameter2 < 100 Then
            For j = i To k
                For X = 0 To maxchannels - 1
                    If PT.Block(X) = j Then
                        For m = 0 To PT.SSPPntNumber(X) - 1
                            If PT.SSPs(X, PT.ViewParameter2, m) > MaxY Then MaxY = PT.SSPs(X, PT.ViewParameter2, m)
                        Next m
                    End If
                Next X
            Next j
            ' A non-positive maximum leaves the limits unchanged.
            If MaxY <= 0 Then Exit Sub
        Else
            MaxY = 150
        End If
        Y2AxisMax.Text = Format(MaxY * 1.1, "0.00")
        GSU.YMax(0, 2) = MaxY * 1.1
        Y2AxisMin.Text = "0.00"
        GSU.YMin(0, 2) = 0
        RefreshPTGraph = True
        WriteGraphSettings(GN)
        If GNN = 0 Then
            PTMainForm.PlotData(0, 0, 99, False)
            PTMainForm.BringToFront()
        Else
            frmSigMaker.PlotData(1, 0, 2, False)
            frmSigMaker.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Moves a fixed-width X window along the data. The width rng comes from the main form's range
    ''' field, and the result goes to graph 0's GSU row. At the scroll minimum the window is 0 to
    ''' rng; at the maximum it ends at the latest data point; in between its end is that point
    ''' scaled by Value / Maximum.
    ''' </summary>
    Private Sub HS_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HS.Scroll

        ' Leading-edge mode is switched off so that the manual position can take effect.
        If PTMainForm.chkLeadEdge.Checked Then
            PTMainForm.chkLeadEdge.Checked = False
        End If
        XAxisMax.Text = PTMainForm.PTPlotXMax.Text
        ' The current window is rebuilt from the main form: a maximum of 60 with a range of 50
        ' gives a minimum of "10.00".
        XAxisMin.Text = Format(Val(PTMainForm.PTPlotXMax.Text) - Val(PTMainForm.PTPlotRange.Text), "0.00")
        Dim i As Short
        Dim ratio As Single
        Dim MaxX As Single
        Dim MinX As Single
        Dim rng As Single
        rng = Val(XAxisMax.Text) - Val(XAxisMin.Text)


        If HS.Value = HS.Minimum Then
            MaxX = rng
            MinX = 0
        Else
            If HS.Value = HS.Maximum Then
                For i = 0 To maxchannels - 1
                    ' Only viewed channels with more than two points count. The point at
                    ' TimerPointNum is used unless it is the -9999 marker, in which case the point
                    ' before it is used.
                    If PT.View(i) And PT.TimerPointNum(i) > 2 Then
                        If Not XData(0, i, PT.TimerPointNum(i)) = -9999 Then
                            If MaxX < XData(0, i, PT.TimerPointNum(i)) Then MaxX = XData(0, i, PT.TimerPointNum(i))
                        Else
                            If Not XData(0, i, PT.TimerPointNum(i) - 1) = -9999 Then
                                If MaxX < XData(0, i, PT.TimerPointNum(i) - 1) Then MaxX = XData(0, i, PT.TimerPointNum(i) - 1)
                            Else
                                If MaxX < MaxX Then MaxX = rng
                            End If
                        End If
                    End If
                Next i
                ' With no usable data the method leaves without changing anything.
                If MaxX <= 0 Then
                    Exit Sub
                Else
                    MinX = MaxX - rng
                End If
            Else
                For i = 0 To maxchannels - 1
                    If PT.View(i) And PT.TimerPointNum(i) > 2 Then
                        If Not XData(0, i, PT.TimerPointNum(i)) = -9999 Then
                            If MaxX < XData(0, i, PT.TimerPointNum(i)) Then MaxX = XData(0, i, PT.TimerPointNum(i))
                        Else
                            If Not XData(0, i, PT.TimerPointNum(i) - 1) = -9999 Then
                                If MaxX < XData(0, i, PT.TimerPointNum(i) - 1) Then MaxX = XData(0, i, PT.TimerPointNum(i) - 1)
                            Else
                                If MaxX < MaxX Then MaxX = rng
                            End If
                        End If
                    End If
                Next i
                If MaxX <= 0 Then Exit Sub
                HS.SmallChange = rng / MaxX * HS.Maximum   'so that the thumb is the same proper proportion of the bar
                ' Example: rng = 10, data end 100, Maximum 1000 and Value 500 give SmallChange
                ' 100, MaxX 50 and MinX 40.
                MaxX = MaxX * HS.Value / HS.Maximum 'define endpoint of range as fraction of total based on scroll bar setting
                MinX = MaxX - rng
            End If
        End If


        GSU.XMax(0, 0) = MaxX
        GSU.XMin(0, 0) = MinX
        XAxisMin.Text = Format(MinX, "0.00")
        XAxisMax.Text = Format(MaxX, "0.00")
        RefreshPTGraph = True
        WriteGraphSettings(GN)
        If GNN = 0 Then
            ' For graph 0 the main form's range and end fields are refreshed so they match the new
            ' window.
            PTMainForm.PTPlotRange.Text = Val(MaxX - MinX)
            PTMainForm.PTPlotXMax.Text = MaxX.ToString
            PTMainForm.PlotData(0, 0, 99, False)
            PTMainForm.BringToFront()
        Else
            frmSigMaker.PlotData(1, 0, 2, False)
            frmSigMaker.BringToFront()
        End If

    End Sub
    Private Sub btnOpenSSPMon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenSSPMon.Click
        SSPData_MDI.Show()
        SSPData_MDI.BringToFront()
    End Sub
    ''' <summary>
    ''' The toggle direction comes from the button text: the "deg C" text contains "C" and switches
    ''' to Fahrenheit. Both axes are then remapped so their temperature labels change, and each
    ''' remap saves and replots.
    ''' </summary>
    Private Sub btnTempUnits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTempUnits.Click
        If btnTempUnits.Text.Contains("C") Then
            TempUnitsInFarenheight = True
            btnTempUnits.Text = "T Units (deg F)"
        Else
            TempUnitsInFarenheight = False
            btnTempUnits.Text = "T Units (deg C)"
        End If
        ComboBox1Update()
        ComboBox2Update()
    End Sub
    Private Sub _Command1_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Command1_2.Click
        ' This is the only call in the form that passes True as PlotData's last argument.
        PTMainForm.PlotData(0, 0, 99, True)
    End Sub

    ''' <summary>
    ''' Handles all three radios. Voltage (1) or power (3) needs at least one block with LogVoltage
    ''' set. Otherwise the choice falls back to current (2) and a message is shown. Only graph 0's
    ''' primary label is changed, and the settings are not saved here.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged, RadioButton1.CheckedChanged, RadioButton3.CheckedChanged
        Dim i, j As Short
        If FormLoad Then Exit Sub
        If RadioButton1.Checked Or RadioButton3.Checked Then
            For i = 0 To PT.TotBlocks - 1
                If PT.LogVoltage(i) Then
                    Exit For
                End If
            Next i
            ' The loop reaches TotBlocks only when it finished without finding a voltage-logging
            ' block.
            If i > PT.TotBlocks - 1 Then
                ' Checking RadioButton2 re-enters this handler and sets the Irms label and flags.
                RadioButton2.Checked = True
                ' An existing message box is closed first so that it is shown again with this
                ' text.
                If frmMyOKBox.IsHandleCreated Then
                    frmMyOKBox.Close()
                End If
                frmMyOKBox.Text = "LandaRa LifeTest"
                frmMyOKBox.Label1.Text = "Voltage must be set to be saved in at least one Block setup to plot voltage or power"
                frmMyOKBox.Show()
                frmMyOKBox.BringToFront()
                Exit Sub
            End If
            If RadioButton1.Checked Then
                GSU.YLabel(0, 0) = "Vrms(V)"
                PlotVData = True
                PlotPower = False
            Else
                GSU.YLabel(0, 0) = "Pwr(W)"
                PlotVData = False
                PlotPower = True
            End If
        Else
            GSU.YLabel(0, 0) = "Irms(A)"
            PlotVData = False
            PlotPower = False
        End If
        RefreshPTGraph = True
        If GNN = 0 Then
            PTMainForm.PlotData(0, 0, 99, False)
            PTMainForm.BringToFront()

        Else
            If GNN = 1 Then
                frmSigMaker.PlotData(1, 0, 2, False)
                frmSigMaker.BringToFront()

            Else
                frmSSPGraph.PlotData(1, 0, 2, False)
                frmSSPGraph.BringToFront()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Has no body; RadioButton1's changes are handled by RadioButton2_CheckedChanged, which also
    ''' lists this event.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged

    End Sub
End Class
