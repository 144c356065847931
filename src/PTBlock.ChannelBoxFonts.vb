' Shows which channels belong to the block picked in cmbBlockName by restyling the form's channel
' check boxes. The single method reads channel status and block number from the shared PT
' structure and compares each block number with the combo box's selected index. It then sets the
' font weight and back color of the _Check1_ box with the same index. When maxchannels equals 8 or
' 16, the work stops after that many boxes. Any other value makes it handle all 24 boxes. Boxes
' past the cut-off are left as they were.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Win32
Imports Microsoft.DirectX.DirectSound
Partial Friend Class PTBlock
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Marks each channel box for the block chosen in cmbBlockName. Box _Check1_N stands for
    ''' channel N and uses the same index into PT.ChStatus and PT.Block. A box is marked in bold on
    ''' dark gray when its channel is in use and belongs to the chosen block. It is set back to
    ''' normal otherwise. Each channel is decided on its own, so the
    ''' result does not depend on the order of the checks. Calling this again after a status or
    ''' block change brings the boxes up to date. The method only reads PT and never changes it.
    ''' </summary>
    Public Sub SetCheck1Font(ByVal Chn As Short)
        ' VB's And does not short-circuit, so PT.Block(0) is read even for an unused channel, and
        ' both arrays need an element at every index tested here. The match is against
        ' SelectedIndex itself, so with no selection (-1) a box is marked only if its block value
        ' is also -1. Example: channel 0 in use with PT.Block(0) = 2 and the third combo entry
        ' chosen (index 2) gives a bold box on dark gray.
        If PT.ChStatus(0) <> PTStatus.NotUsed And PT.Block(0) = cmbBlockName.SelectedIndex Then
            ' FontChangeBold returns a font with only the Bold style changed, keeping the face and
            ' size. The result must be assigned back to the control to take effect.
            _Check1_0.Font = VB6.FontChangeBold(_Check1_0.Font, True)
            _Check1_0.BackColor = System.Drawing.Color.DarkGray
            _Check1_0.Text = _Check1_0.Text
        Else
            ' Both font and color are reset on this path, so a box marked by an earlier call for
            ' another block is cleared rather than left bold.
            _Check1_0.Font = VB6.FontChangeBold(_Check1_0.Font, False)
            ' Copying the group box's color, rather than naming a fixed one, keeps an unmarked box
            ' blending with its surroundings if that color changes.
            _Check1_0.BackColor = GroupBox10.BackColor
        End If
        ' Channel 1 repeats channel 0's test with its own index. Each box must be paired with its
        ' own array slot, or it would show another channel's state.
        If PT.ChStatus(1) <> PTStatus.NotUsed And PT.Block(1) = cmbBlockName.SelectedIndex Then
            _Check1_1.Font = VB6.FontChangeBold(_Check1_1.Font, True)
            _Check1_1.BackColor = System.Drawing.Color.DarkGray
            _Check1_1.Text = _Check1_1.Text
        Else
            _Check1_1.Font = VB6.FontChangeBold(_Check1_1.Font, False)
            _Check1_1.BackColor = GroupBox10.BackColor
        End If
        ' From here on every channel uses the same test and styling. A change to the rule has to
        ' be copied into each block, or boxes will disagree about what marked means.
        If PT.ChStatus(2) <> PTStatus.NotUsed And PT.Block(2) = cmbBlockName.SelectedIndex Then
            _Check1_2.Font = VB6.FontChangeBold(_Check1_2.Font, True)
            _Check1_2.BackColor = System.Drawing.Color.DarkGray
        Else
            _Check1_2.Font = VB6.FontChangeBold(_Check1_2.Font, False)
            _Check1_2.BackColor = GroupBox10.BackColor
        End If
        If PT.ChStatus(3) <> PTStatus.NotUsed And PT.Block(3) = cmbBlockName.SelectedIndex Then
            _Check1_3.Font = VB6.FontChangeBold(_Check1_3.Font, True)
            _Check1_3.BackColor = System.Drawing.Color.DarkGray
        Else
            _Check1_3.Font = VB6.FontChangeBold(_Check1_3.Font, False)
            _Check1_3.BackColor = GroupBox10.BackColor
        End If
        If PT.ChStatus(4) <> PTStatus.NotUsed And PT.Block(4) = cmbBlockName.SelectedIndex Then
            _Check1_4.Font = VB6.FontChangeBold(_Check1_4.Font, True)
            _Check1_4.BackColor = System.Drawing.Color.DarkGray
        Else
            _Check1_4.Font = VB6.FontChangeBold(_Check1_4.Font, False)
            _Check1_4.BackColor = GroupBox10.BackColor
        End If
        If PT.ChStatus(5) <> PTStatus.NotUsed And PT.Block(5) = cmbBlockName.SelectedIndex Then
            _Check1_5.Font = VB6.FontChangeBold(_Check1_5.Font, True)
            _Check1_5.BackColor = System.Drawing.Color.DarkGray
        Else
            _Check1_5.Font = VB6.FontChangeBold(_Check1_5.Font, False)
            _Check1_5.BackColor = GroupBox10.BackColor
        End If
        If PT.ChStatus(6) <> PTStatus.NotUsed And PT.Block(6) = cmbBlockName.SelectedIndex Then
            _Check1_6.Font = VB6.FontChangeBold(_Check1_6.Font, True)
            _Check1_6.BackColor = System.Drawing.Color.DarkGray
        Else
            _Check1_6.Font = VB6.FontChangeBold(_Check1_6.Font, False)
            _Check1_6.BackColor = GroupBox10.BackColor
        End If
        If PT.ChStatus(7) <> PTStatus.NotUsed And PT.Block(7) = cmbBlockName.SelectedIndex Then
            _Check1_7.Font = VB6.FontChangeBold(_Check1_7.Font, True)
            _Check1_7.BackColor = System.Drawing.Color.DarkGray
        Else
            _Check1_7.Font = VB6.FontChangeBold(_Check1_7.Font, False)
            _Check1_7.BackColor = GroupBox10.BackColor
        End If
        ' With exactly 8 channels the method ends here, so boxes 8 to 23 keep whatever font and
        ' color they had, neither marked nor cleared. Only the value 8 stops here; a value such as
        ' 12 carries on.
        If maxchannels = 8 Then
            Exit Sub
        End If
        ' Reached whenever maxchannels is not 8, so both PT arrays must then reach at least index
        ' 15 for the blocks below.
        If PT.ChStatus(8) <> PTStatus.NotUsed And PT.Block(8) = cmbBlockName.SelectedIndex Then
            _Check1_8.Font = VB6.FontChangeBold(_Check1_8.Font, True)
            _Check1_8.BackColor = System.Drawing.Color.DarkGray
        Else
            _Check1_8.Font = VB6.FontChangeBold(_Check1_8.Font, False)
            _Check1_8.BackColor = GroupBox10.BackColor
        End If
        If PT.ChStatus(9) <> PTStatus.NotUsed And PT.Block(9) = cmbBlockName.SelectedIndex Then
            _Check1_9.Font = VB6.FontChangeBold(_Check1_9.Font, True)
            _Check1_9.BackColor = System.Drawing.Color.DarkGray
        Else
            _Check1_9.Font = VB6.FontChangeBold(_Check1_9.Font, False)
            _Check1_9.BackColor = GroupBox10.BackColor
        End If
        If PT.ChStatus(10) <> PTStatus.NotUsed And PT.Block(10) = cmbBlockName.SelectedIndex Then
            _Check1_10.Font = VB6.FontChangeBold(_Check1_10.Font, True)
            _Check1_10.BackColor = System.Drawing.Color.DarkGray
        Else
            _Check1_10.Font = VB6.FontChangeBold(_Check1_10.Font, False)
            _Check1_10.BackColor = GroupBox10.BackColor
        End If
        If PT.ChStatus(11) <> PTStatus.NotUsed And PT.Block(11) = cmbBlockName.SelectedIndex Then
            _Check1_11.Font = VB6.FontChangeBold(_Check1_11.Font, True)
            _Check1_11.BackColor = System.Drawing.Color.DarkGray
        Else
            _Check1_11.Font = VB6.FontChangeBold(_Check1_11.Font, False)
            _Check1_11.BackColor = GroupBox10.BackColor
        End If
        If PT.ChStatus(12) <> PTStatus.NotUsed And PT.Block(12) = cmbBlockName.SelectedIndex Then
            _Check1_12.Font = VB6.FontChangeBold(_Check1_12.Font, True)
            _Check1_12.BackColor = System.Drawing.Color.DarkGray
        Else
            _Check1_12.Font = VB6.FontChangeBold(_Check1_12.Font, False)
            _Check1_12.BackColor = GroupBox10.BackColor
        End If
        If PT.ChStatus(13) <> PTStatus.NotUsed And PT.Block(13) = cmbBlockName.SelectedIndex Then
            _Check1_13.Font = VB6.FontChangeBold(_Check1_13.Font, True)
            _Check1_13.BackColor = System.Drawing.Color.DarkGray
        Else
            _Check1_13.Font = VB6.FontChangeBold(_Check1_13.Font, False)
            _Check1_13.BackColor = GroupBox10.BackColor
        End If
        If PT.ChStatus(14) <> PTStatus.NotUsed And PT.Block(14) = cmbBlockName.SelectedIndex Then
            _Check1_14.Font = VB6.FontChangeBold(_Check1_14.Font, True)
            _Check1_14.BackColor = System.Drawing.Color.DarkGray
        Else
            _Check1_14.Font = VB6.FontChangeBold(_Check1_14.Font, False)
            _Check1_14.BackColor = GroupBox10.BackColor
        End If
        If PT.ChStatus(15) <> PTStatus.NotUsed And PT.Block(15) = cmbBlockName.SelectedIndex Then
            _Check1_15.Font = VB6.FontChangeBold(_Check1_15.Font, True)
            _Check1_15.BackColor = System.Drawing.Color.DarkGray
        Else
            _Check1_15.Font = VB6.FontChangeBold(_Check1_15.Font, False)
            _Check1_15.BackColor = GroupBox10.BackColor
        End If
        ' Second cut-off, for a 16-channel setup. Any other value, including 24, goes on to boxes
        ' 16 to 23, which needs indexes up to 23 in PT.ChStatus and PT.Block.
        If maxchannels = 16 Then
            Exit Sub
        End If
        ' Same rule as before for the third group of eight. These boxes are styled only when
        ' maxchannels is neither 8 nor 16.
        If PT.ChStatus(16) <> PTStatus.NotUsed And PT.Block(16) = cmbBlockName.SelectedIndex Then
            _Check1_16.Font = VB6.FontChangeBold(_Check1_16.Font, True)
            _Check1_16.BackColor = System.Drawing.Color.DarkGray
        Else
            _Check1_16.Font = VB6.FontChangeBold(_Check1_16.Font, False)
            _Check1_16.BackColor = GroupBox10.BackColor
        End If
        If PT.ChStatus(17) <> PTStatus.NotUsed And PT.Block(17) = cmbBlockName.SelectedIndex Then
            _Check1_17.Font = VB6.FontChangeBold(_Check1_17.Font, True)
            _Check1_17.BackColor = System.Drawing.Color.DarkGray
        Else
            _Check1_17.Font = VB6.FontChangeBold(_Check1_17.Font, False)
            _Check1_17.BackColor = GroupBox10.BackColor
        End If
        If PT.ChStatus(18) <> PTStatus.NotUsed And PT.Block(18) = cmbBlockName.SelectedIndex Then
            _Check1_18.Font = VB6.FontChangeBold(_Check1_18.Font, True)
            _Check1_18.BackColor = System.Drawing.Color.DarkGray
        Else
            _Check1_18.Font = VB6.FontChangeBold(_Check1_18.Font, False)
            _Check1_18.BackColor = GroupBox10.BackColor
        End If
        If PT.ChStatus(19) <> PTStatus.NotUsed And PT.Block(19) = cmbBlockName.SelectedIndex Then
            _Check1_19.Font = VB6.FontChangeBold(_Check1_19.Font, True)
            _Check1_19.BackColor = System.Drawing.Color.DarkGray
        Else
            _Check1_19.Font = VB6.FontChangeBold(_Check1_19.Font, False)
            _Check1_19.BackColor = GroupBox10.BackColor
        End If
        If PT.ChStatus(20) <> PTStatus.NotUsed And PT.Block(20) = cmbBlockName.SelectedIndex Then
            _Check1_20.Font = VB6.FontChangeBold(_Check1_20.Font, True)
            _Check1_20.BackColor = System.Drawing.Color.DarkGray
        Else
            _Check1_20.Font = VB6.FontChangeBold(_Check1_20.Font, False)
            _Check1_20.BackColor = GroupBox10.BackColor
        End If
        If PT.ChStatus(21) <> PTStatus.NotUsed And PT.Block(21) = cmbBlockName.SelectedIndex Then
            _Check1_21.Font = VB6.FontChangeBold(_Check1_21.Font, True)
            _Check1_21.BackColor = System.Drawing.Color.DarkGray
        Else
            _Check1_21.Font = VB6.FontChangeBold(_Check1_21.Font, False)
            _Check1_21.BackColor = GroupBox10.BackColor
        End If
        If PT.ChStatus(22) <> PTStatus.NotUsed And PT.Block(22) = cmbBlockName.SelectedIndex Then
            _Check1_22.Font = VB6.FontChangeBold(_Check1_22.Font, True)
            _Check1_22.BackColor = System.Drawing.Color.DarkGray
        Else
            _Check1_22.Font = VB6.FontChangeBold(_Check1_22.Font, False)
            _Check1_22.BackColor = GroupBox10.BackColor
        End If
        ' Box 23 is the last one this method styles. Whatever the value of maxchannels, no index
        ' above 23 is read here.
        If PT.ChStatus(23) <> PTStatus.NotUsed And PT.Block(23) = cmbBlockName.SelectedIndex Then
            _Check1_23.Font = VB6.FontChangeBold(_Check1_23.Font, True)
            _Check1_23.BackColor = System.Drawing.Color.DarkGray
        Else
            _Check1_23.Font = VB6.FontChangeBold(_Check1_23.Font, False)
            _Check1_23.BackColor = GroupBox10.BackColor
        End If
    End Sub
End Class
