' Lets the user edit shared emulator sound settings held on Sidtool, each stored as a ready-made
' command-line switch string. On load, the form reads those strings back into its controls. On OK,
' it rebuilds the strings from the controls and closes with DialogResult.OK.
Namespace SidTool
Public Class frmViceOptions

    Private Sub btnViceOptnsOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViceOptnsOK.Click
        Try
            ' Each numeric control's value is appended to its switch, e.g. soundsync 1 gives
            ' "-soundsync 1". The load handler reads that digit back from the string's last
            ' character.
            Sidtool.ViceSoundSync = "-soundsync " & soundsync.Value
            Sidtool.ViceSIDModel = "-sidmodel " & sidmodel.Value
            Sidtool.ViceSidSampling = "-residsamp " & vicesampling.Value

            If cbsidstereo.Checked = True Then
                Sidtool.ViceSidStereo = "-sidstereo"
            Else
                ' An empty string means stereo is off, and the load handler checks for that by
                ' length.
                Sidtool.ViceSidStereo = ""
            End If

            If cbsidfilters.Checked = True Then
                Sidtool.ViceSidFilters = "-sidfilters"
            Else
                ' When unchecked, the filter setting stores the explicit "+sidfilters" rather than
                ' an empty string.
                Sidtool.ViceSidFilters = "+sidfilters"
            End If


            ' If neither radio button is checked, ViceSidclock keeps its previous value.
            If pal.Checked = True Then
                Sidtool.ViceSidclock = "-pal"
            End If

            If sidmodel.Value = 0 Then Sidtool.ViceSIDModel = "-sidmodel 0"
            If sidmodel.Value = 1 Then Sidtool.ViceSIDModel = "-sidmodel 1"
            If sidmodel.Value = 2 Then Sidtool.ViceSIDModel = "-sidmodel 2"

            If ntsc.Checked = True Then
                Sidtool.ViceSidclock = "-ntsc"
            End If


        Catch ex As Exception

        End Try
        ' This is reached even after a swallowed exception, so the caller always sees OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmViceOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Not Sidtool.ViceSidStereo.Length = 0 Then
                cbsidstereo.Checked = True
            End If

            If Sidtool.ViceSidFilters = "-sidfilters" Then
                cbsidfilters.Checked = True
            End If

            ' Any value other than "-pal", including an empty string, selects NTSC.
            If Sidtool.ViceSidclock = "-pal" Then
                pal.Checked = True
            Else
                ntsc.Checked = True
            End If

            If Not Sidtool.ViceSIDModel.Length = 0 Then
                ' For "-sidmodel 2" this takes "2", which is converted implicitly to the control's
                ' numeric Value.
                sidmodel.Value = Sidtool.ViceSIDModel.Substring(Sidtool.ViceSIDModel.Length - 1, 1)
            End If

            If Not Sidtool.ViceSoundSync.Length = 0 Then
                soundsync.Value = Sidtool.ViceSoundSync.Substring(Sidtool.ViceSoundSync.Length - 1, 1)
            End If

            If Not Sidtool.ViceSidSampling.Length = 0 Then
                vicesampling.Value = Sidtool.ViceSidSampling.Substring(Sidtool.ViceSidSampling.Length - 1, 1)
            End If

        Catch ex As Exception

        End Try

    End Sub


End Class
End Namespace
