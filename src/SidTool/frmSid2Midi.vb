Namespace SidTool
Public Class frmSid2Midi
    Dim sid2midiopts As String = "" 'Command line options for sid2midi

    Private Sub ptnCustom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ptnCustom.CheckedChanged
        If ptnCustom.Checked Then
            ptnCustomValue.Enabled = True
        Else
            ptnCustomValue.Enabled = False
        End If
    End Sub

    Private Sub ptwCustom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ptwCustom.CheckedChanged
        If ptwCustom.Checked Then
            ptwCustomValue.Enabled = True
        Else
            ptwCustomValue.Enabled = False
        End If
    End Sub

    Sub MakeMidi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MakeMidi.Click
        Dim pitchtonotes As String
        Dim pitchtowheel As String
        Dim mutevoices As String
        'Determine pitchtonote value
        If ptnAll.Checked = True Then
            ' All sends 4, the same as the highest Custom value allowed.
            pitchtonotes = "4"
        Else
            If ptnNone.Checked = True Then
                pitchtonotes = "0"
            Else
                pitchtonotes = ptnCustomValue.Text
            End If
        End If
        'Determine pitchtowheel value
        If ptwAll.Checked = True Then
            pitchtowheel = "4"
        Else
            If ptwNone.Checked = True Then
                pitchtowheel = "0"
            Else
                pitchtowheel = ptwCustomValue.Text
            End If
        End If
        'Create mute voices value
        mutevoices = ""
        ' Digits are added in voice order, so voices 1 and 3 plus digis give "134".
        If MuteVoice1.Checked = True Then mutevoices = "1"
        If MuteVoice2.Checked = True Then mutevoices = mutevoices & "2"
        If MuteVoice3.Checked = True Then mutevoices = mutevoices & "3"
        If MuteDigis.Checked = True Then mutevoices = mutevoices & "4"
        'Result all form settings in a string for the command line options
        sid2midiopts = " -noise" & NoiseLevel.Value
        sid2midiopts = sid2midiopts & " -p2n" & pitchtonotes
        sid2midiopts = sid2midiopts & " -if" & pitchtowheel
        sid2midiopts = sid2midiopts & " -bpm" & Tempo.Text.Replace(",", ".") 'Replace , by . (not decimal independant if i use , in decimals by default, now it's . all the time)
        sid2midiopts = sid2midiopts & " -ppq" & Timebase.Text.Replace(",", ".")
        sid2midiopts = sid2midiopts & " -ps" & Pitchbend.Text.Replace(",", ".")
        sid2midiopts = sid2midiopts & " -sc" & Scalespeed.Text.Replace(",", ".")
        sid2midiopts = sid2midiopts & " -pt" & Treshold.Text.Replace(",", ".")
        If CheckEnvelope.Checked Then sid2midiopts = sid2midiopts & " -env"
        If mutevoices <> "" Then sid2midiopts = sid2midiopts & " -m" & mutevoices
        My.Forms.Sidtool.sid2midioptions = sid2midiopts 'Send to main form

        ' Closes the dialog once the options have been handed over; OK tells the main form to export.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub ptnCustomValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ptnCustomValue.TextChanged
        ' IsNumeric comes first so the comparison with 4 only runs on numeric text. Empty or
        ' non-numeric text is left as typed. Resetting to 4 raises TextChanged again, but 4 > 4 is
        ' false, so it stops there.
        If IsNumeric(ptnCustomValue.Text) AndAlso ptnCustomValue.Text > 4 Then
            ptnCustomValue.Text = 4
        End If
    End Sub

    Private Sub ptwCustomValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ptwCustomValue.TextChanged
        If IsNumeric(ptwCustomValue.Text) AndAlso ptwCustomValue.Text > 4 Then
            ptwCustomValue.Text = 4
        End If
    End Sub
End Class
End Namespace
