''' <summary>The job row: tracks window, job on/off and MP4 faststart, each through a conversion.</summary>
Public Class T_JOB

    <Fact>
    Public Sub A_TRACK_SWITCHED_OFF_IN_F_TRACKS_IS_LEFT_OUT()
        ' The maps give video, a 440 Hz track and an 880 Hz track, so the job has two audio
        ' tracks.
        Dim INPUT As String = UI.MEDIA("tracks.mkv", UI.VIDEO & " -f lavfi -i sine=frequency=880:duration=2 -map 0 -map 1 -map 2 -c:v libx264 -c:a ac3")
        UI.Run(Sub()
                   UI.FRESH()
                   ' ALL makes both audio tracks start switched on, so the click below has one to
                   ' turn off.
                   B4.AUDIO_DEFAULT = SELECTION.ALL
                   UI.DROP(INPUT)
                   Assert.Equal(1, FILE_INDEX)
                   Assert.True(MOVIE(0).AUDIO(1).ENABLED)

                   UI.IN_TRACKS(Sub() UI.CLICK(TRACK.AUDIO(1).B_TRACK))
                   Assert.False(MOVIE(0).AUDIO(1).ENABLED)

                   UI.START()
                   ' Only the video and the one track left on are written; the kept track is
                   ' encoded to two-channel MP3.
                   Assert.Equal({"h264:video", "mp3:audio:2"}, UI.PROBE(UI.OUTPUT_OF(0)))
                   Assert.Equal("COMPLETED", MOVIE(0).JOB_ENCODE.L_JOB.Text)
                   Assert.Equal(100, MOVIE(0).JOB_PROGRESS.Percent)
               End Sub)
    End Sub

    <Fact>
    Public Sub A_JOB_SWITCHED_OFF_IS_SKIPPED_AND_WITH_ALL_OFF_START_REFUSES()
        Dim FIRST As String = UI.MEDIA("skip-1.mkv", UI.VIDEO & " -c:v libx264 -c:a ac3")
        Dim SECOND As String = UI.MEDIA("skip-2.mkv", UI.VIDEO & " -c:v libx264 -c:a ac3")
        UI.Run(Sub()
                   UI.FRESH()
                   UI.DROP(FIRST, SECOND)
                   Assert.Equal(2, FILE_INDEX)
                   ' Clicking the job number turns the job off, and P_ENABLED shows the dark grey
                   ' used for off.
                   UI.CLICK(MOVIE(0).JOB.L_JN)
                   Assert.False(MOVIE(0).ENABLED)
                   Assert.Equal(Color.FromArgb(38, 39, 40).ToArgb(), MOVIE(0).JOB.P_ENABLED.BackColor.ToArgb())
                   UI.START()
                   Assert.False(File.Exists(UI.OUTPUT_OF(0)))
                   Assert.True(File.Exists(UI.OUTPUT_OF(1)))

                   ' No FRESH is needed here: after a finished run the next drop starts a new
                   ' list, so the count is 1.
                   UI.DROP(FIRST)
                   Assert.Equal(1, FILE_INDEX)
                   ' With the only job off, START leaves the state NORMAL and shows the notice;
                   ' the second click turns the job back on.
                   UI.CLICK(MOVIE(0).JOB.P_JN)
                   UI.PRESS(UI.MAIN_FORM().B_START)
                   Assert.Equal(APP.NORMAL, B4_STATE)
                   Assert.Equal("YOU  HAVE  NO  ENABLED  JOBS", UI.MAIN_FORM().B_NOT_SUPPORTED.Text)
                   UI.CLICK(MOVIE(0).JOB.P_JN)
                   Assert.True(MOVIE(0).ENABLED)
               End Sub)
    End Sub

    <Fact>
    Public Sub AN_MP4_JOB_WITH_FASTSTART_GETS_ITS_MOOV_ATOM_FIRST()
        Dim INPUT As String = UI.MEDIA("fast.mkv", UI.VIDEO & " -c:v libx264 -c:a ac3")
        UI.Run(Sub()
                   UI.FRESH()
                   ' The drop takes its profile from PROFILE_GLOBAL; Finally puts back MKV even if
                   ' the drop throws, so later tests keep it.
                   PROFILE_GLOBAL = PROFILE.MP4
                   Try
                       UI.DROP(INPUT)
                   Finally
                       PROFILE_GLOBAL = PROFILE.MKV
                   End Try
                   UI.CLICK(MOVIE(0).JOB.P_FASTSTART)
                   Assert.True(MOVIE(0).OUTPUT.MP4_FAST_START)
                   UI.START()
                   Assert.True(PROGRESS.MP4_FAST_START)
                   Dim ATOMS = UI.ATOMS(UI.OUTPUT_OF(0))
                   ' Faststart puts moov ahead of mdat in the top-level atom order; the message
                   ' lists the atoms found.
                   Assert.True(ATOMS.IndexOf("moov") < ATOMS.IndexOf("mdat"), String.Join(",", ATOMS))
               End Sub)
    End Sub

End Class
