' Lets the user choose a row-reduction step for export and an optional smoothing flag, both stored
' in the shared PT settings. Load finds maxPt, the largest TimerPointNum among channels whose
' Block is 0, and resets the step to 1 and smoothing off. Every text or selection change clamps
' the step, shows the resulting row count and writes it to PT.ReduceExportData.
Option Strict Off
Option Explicit On
Partial Friend Class PTExportReduce
	Inherits System.Windows.Forms.Form
	Dim maxPt As Integer
	
	Private Sub Combo1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo1.TextChanged
        ' HasRun is set only around the reset to 1, since assigning Combo1.Text raises this
        ' handler again.
        Static HasRun As Boolean
		If HasRun Then Exit Sub
		If Val(Combo1.Text) < 1 Then
			HasRun = True
			Combo1.Text = "1"
			HasRun = False
		End If
		' A step above a whole quarter of maxPt (at least 1) becomes that quarter; maxPt 1000 gives 250,
		' leaving 4 rows.
		If Val(Combo1.Text) > Math.Max(1, maxPt \ 4) Then
			Combo1.Text = CStr(Math.Max(1, maxPt \ 4))
		End If
		' Rows are maxPt divided by the step, truncated: maxPt 1000 with step 3 shows 333 Rows.
		Label4.Text = Str(Int(maxPt / Val(Combo1.Text))) & " Rows "
		PT.ReduceExportData = Val(Combo1.Text)
	End Sub

    Private Sub Combo1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo1.SelectedIndexChanged
        ' Routes list picks through the same clamping and update as typed text.
        Combo1_TextChanged(Combo1, New System.EventArgs())
    End Sub

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Dim Index As Short = Command1.GetIndex(eventSender)
        If Index = 0 Then
            mnuExit_Click()
        Else
            Me.Close()
        End If
    End Sub

    Private Sub PTExportReduce_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim ctr As Short
        For ctr = 1 To 1000
            Combo1.Items.Add(ctr)
        Next ctr
        For ctr = 0 To maxChannels - 1
            ' maxPt starts at 0, so it stays 0 if no unblocked channel has points.
            If PT.TimerPointNum(ctr) > maxPt And PT.Block(ctr) = 0 Then maxPt = PT.TimerPointNum(ctr)
        Next ctr
        Label4.Text = Str(Int(maxPt / Val(Combo1.Text))) & " Rows "
        PT.ReduceExportData = 1
        PT.SmoothExport = False
    End Sub

    Private Sub Form_Terminate_Renamed()

    End Sub

    Private Sub mnuExit_Click()
        Me.Dispose()
        Me.Close()
    End Sub

    Public Sub mnuExport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExport.Click
        mnuExit_Click()
    End Sub

    Private Sub _Command1_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Command1_0.Click
        Me.Dispose()
        Me.Close()
    End Sub

    Private Sub _Command1_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Command1_1.Click
        ' Zero is a value the combo can never store, since the step is clamped to at least 1.
        PT.ReduceExportData = 0
        Me.Dispose()
        Me.Close()
    End Sub

    Private Sub chkSmooth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSmooth.CheckedChanged
        If chkSmooth.CheckState = System.Windows.Forms.CheckState.Checked Then
            PT.SmoothExport = True
        Else
            PT.SmoothExport = False
        End If
    End Sub
End Class
