' Prepares the signal maker window on load and returns the main form to the front when it closes.
' Loading sets the caption, draws the grid, fills the frequency-spacing list, then creates a
' DirectSound device tied to this window.
Partial Class frmSigMakerOld
    Inherits System.Windows.Forms.Form

    Private Sub frmSigMaker_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        PTMainForm.BringToFront()
    End Sub

    Private Sub frmSigMaker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = GlobalsMod.HeaderLabel & " Signal Maker"

        DrawGrid()
        'Populate the Frequency Spacing Combo Box
        cmbFreqSpace.Items.Add("Octave")
        ' Each entry's index in the list follows the order it is added in, so inserting or
        ' reordering items shifts the index of every later entry.
        cmbFreqSpace.Items.Add("1/2 Octave")
        cmbFreqSpace.Items.Add("1/2 Octave + 1 Bin")
        cmbFreqSpace.Items.Add("1/3 Octave")
        cmbFreqSpace.Items.Add("1/3 Octave + 1 Bin")
        cmbFreqSpace.Items.Add("1/6 Octave")
        cmbFreqSpace.Items.Add("1/12 Octave")
        cmbFreqSpace.Items.Add("1/24 Octave")
        cmbFreqSpace.Items.Add("All")
        cmbFreqSpace.Items.Add("Every Other Bin")
        cmbFreqSpace.Items.Add("Every Third Bin")
        cmbFreqSpace.Items.Add("Every Fourth Bin")
        cmbFreqSpace.Items.Add("Every Fifth Bin")
        cmbFreqSpace.Items.Add("Every Sixth Bin")
        cmbFreqSpace.Items.Add("Every Seventh Bin")
        cmbFreqSpace.Items.Add("Every Eighth Bin")
        cmbFreqSpace.Items.Add("Every Ninth Bin")
        cmbFreqSpace.Items.Add("Every Tenth Bin")

        _dev = New Microsoft.DirectX.DirectSound.Device()
        ' The device is bound to this form's window handle. The Priority level lets the program
        ' change the primary buffer format.
        _dev.SetCooperativeLevel(Me.Handle, Microsoft.DirectX.DirectSound.CooperativeLevel.Priority)
    End Sub

End Class
