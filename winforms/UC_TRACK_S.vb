''' <summary>
''' Shows one movie subtitle track: F_TRACKS.Tag selects the movie and this control's Tag selects
''' its subtitle; hovering shows the uppercased title, and clicking toggles the track on or off.
''' </summary>
Public Class UC_TRACK_S

    Private Sub L_INFO_MouseEnter(sender As Object, e As EventArgs) Handles L_INFO.MouseEnter
        TT_S.SetToolTip(L_INFO, MOVIE(F_TRACKS.Tag).SUBTITLE(Me.Tag).TITLE.ToUpper)
    End Sub

    Private Sub B_TRACK_Click(sender As Object, e As EventArgs) Handles B_TRACK.Click

        ' Flips ENABLED and recolors the panel to match: red once the track is disabled, green
        ' once it is enabled.
        Select Case MOVIE(F_TRACKS.Tag).SUBTITLE(Me.Tag).ENABLED
            Case True
                MOVIE(F_TRACKS.Tag).SUBTITLE(Me.Tag).ENABLED = False
                P_TRACK.BackColor = Color.FromArgb(250, 50, 50)
            Case Else
                MOVIE(F_TRACKS.Tag).SUBTITLE(Me.Tag).ENABLED = True
                P_TRACK.BackColor = Color.FromArgb(50, 175, 50)
        End Select

    End Sub

End Class
