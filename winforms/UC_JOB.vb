''' <summary>
''' A job row in MAIN.P_BODY; Tag holds the job's index in MOVIE.
''' </summary>
Public Class UC_JOB

    ' Opens the tracks window for this job.
    Private Sub B_INPUT_Click(sender As Object, e As EventArgs) Handles B_INPUT.Click
        F_TRACKS.Tag = Tag
        F_TRACKS.ShowDialog(MAIN)
    End Sub

    ' Switches the job on or off: green when on, grey when off.
    Private Sub L_JN_Click(sender As Object, e As EventArgs) Handles L_JN.Click, P_JN.Click
        MOVIE(Tag).ENABLED = Not MOVIE(Tag).ENABLED
        P_JN.BackColor = If(MOVIE(Tag).ENABLED, Color.FromArgb(50, 175, 50), Color.FromArgb(38, 39, 40))
        P_ENABLED.BackColor = P_JN.BackColor
    End Sub

    ' Switches MP4 faststart (-movflags faststart) for this job.
    Private Sub P_FASTSTART_Click(sender As Object, e As EventArgs) Handles P_FASTSTART.Click
        MOVIE(Tag).OUTPUT.MP4_FAST_START = Not MOVIE(Tag).OUTPUT.MP4_FAST_START
        P_FASTSTART.BackColor = If(MOVIE(Tag).OUTPUT.MP4_FAST_START, Color.FromArgb(50, 175, 50), Color.FromArgb(38, 39, 40))
    End Sub

End Class
