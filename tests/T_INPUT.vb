''' <summary>Loading files: one file, several files, dropped files and their checks.</summary>
Public Class T_INPUT

    <Fact>
    Public Sub ONE_FILE_BECOMES_A_JOB_ROW_AND_AN_INCOMPATIBLE_ONE_SHOWS_THE_NOTICE()
        Dim GOOD As String = UI.MEDIA("one.mkv", UI.VIDEO & " -c:v libx264 -c:a ac3")
        Dim BAD As String = UI.MEDIA("mpeg4.mkv", UI.VIDEO & " -c:v mpeg4 -c:a ac3")
        UI.Run(Sub()
                   UI.FRESH()
                   ' OnDragEnter sets the effect; All is what an accepted file gets.
                   Assert.Equal(DragDropEffects.All, UI.DROP_START({GOOD}))
                   UI.WAIT_SCAN()
                   Assert.Equal(1, FILE_INDEX)
                   Assert.Equal("01", MOVIE(0).JOB.L_JN.Text)
                   Assert.Equal("one.mkv", MOVIE(0).JOB.B_INPUT.Text.Trim())
                   Assert.Equal("MKV", MOVIE(0).JOB.B_PROFILE.Text)
                   Assert.Equal("h264", MOVIE(0).VIDEO.CODEC_NAME_SHORT)
                   ' UI.VIDEO runs 25 frames a second for 2 seconds, which gives 50 frames.
                   Assert.Equal(50, MOVIE(0).INPUT.FF_FORMAT.TOTAL_FRAMES)

                   UI.DROP(BAD)
                   ' The incompatible mpeg4 file adds no row, so the count stays 1, and the notice
                   ' names the reason.
                   Assert.Equal(1, FILE_INDEX)
                   Assert.Equal("THE  INPUT  FILE  IS  NOT  COMPATIBLE  WITH  BOX4!", UI.MAIN_FORM().B_NOT_SUPPORTED.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub SEVERAL_FILES_ARE_SCANNED_IN_TURN_SKIPPING_THE_INVALID_AND_STOP_CANCELS()
        Dim FIRST As String = UI.MEDIA("many-1.mp4", UI.VIDEO & " -c:v libx264 -c:a aac")
        Dim SECOND As String = UI.MEDIA("many-2.mkv", UI.VIDEO & " -c:v libx264 -c:a ac3")
        Dim NOT_VIDEO As String = Path.Combine(UI.TEMP, "text.mkv")
        File.WriteAllText(NOT_VIDEO, "NOT A VIDEO")
        UI.Run(Sub()
                   UI.FRESH()
                   ' Of these five entries, the text file with a video extension, the folder and
                   ' the missing sub.txt are skipped, so only the two videos become jobs, numbered
                   ' in the order dropped.
                   UI.DROP(FIRST, NOT_VIDEO, UI.TEMP, Path.Combine(UI.TEMP, "sub.txt"), SECOND)
                   Assert.Equal(2, FILE_INDEX)
                   Assert.Equal("many-2.mkv", MOVIE(1).INPUT.FILE)
                   Assert.Equal("02", MOVIE(1).JOB.L_JN.Text)
                   ' Rows are stacked 78 pixels apart.
                   Assert.Equal(78, MOVIE(1).JOB.Top - MOVIE(0).JOB.Top)

                   UI.FRESH()
                   ' DROP_START does not wait for the scan, so STOP is pressed while it runs; the
                   ' cancelled scan keeps no job.
                   UI.DROP_START({FIRST, SECOND})
                   Assert.True(UI.MAIN_FORM().B_STOP.Visible)
                   UI.PRESS(UI.MAIN_FORM().B_STOP)
                   UI.WAIT_SCAN()
                   Assert.Equal(0, FILE_INDEX)

                   ' This .txt path is never written, so nothing in the drop can be loaded.
                   UI.DROP(NOT_VIDEO.Replace(".mkv", ".txt"))
                   Assert.Equal("NO  COMPATIBLE  FILES  FOUND!", UI.MAIN_FORM().B_NOT_SUPPORTED.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub AUDIO_AND_SUBTITLES_ARE_CHOSEN_BY_THE_PREFERRED_LANGUAGE()
        Dim SRT As String = UI.SRT("lang.srt")
        ' Inputs 0 and 1 of UI.VIDEO give the video and a 440 Hz track, input 2 an 880 Hz track
        ' and input 3 the subtitle; the first audio is tagged eng and the second ger.
        Dim INPUT As String = UI.MEDIA("languages.mkv", UI.VIDEO & " -f lavfi -i sine=frequency=880:duration=2 -i """ & SRT & """ -map 0 -map 1 -map 2 -map 3 -c:v libx264 -c:a ac3 -c:s srt -metadata:s:a:0 language=eng -metadata:s:a:1 language=ger -metadata:s:s:0 language=eng")
        UI.Run(Sub()
                   UI.FRESH()
                   B4.AUDIO_DEFAULT = SELECTION.LANGUAGE
                   B4.SUBTITLE_DEFAULT = SELECTION.LANGUAGE
                   B4.AUDIO_ISO369 = Array.IndexOf(ISO369_CODE, "ger")
                   B4.SUBTITLE_ISO369 = Array.IndexOf(ISO369_CODE, "eng")
                   UI.DROP(INPUT)
                   ' Only the German track is switched on, and it is the one given MP3, while the
                   ' unused track stays COPY.
                   Assert.Equal({False, True}, MOVIE(0).AUDIO.Select(Function(A) A.ENABLED).ToArray())
                   Assert.Equal(A_CODEC.MP3, MOVIE(0).AUDIO(1).CODEC)
                   Assert.Equal(A_CODEC.COPY, MOVIE(0).AUDIO(0).CODEC)
                   Assert.True(MOVIE(0).SUBTITLE(0).ENABLED)

                   B4.AUDIO_ISO369 = Array.IndexOf(ISO369_CODE, "fre")
                   B4.SUBTITLE_ISO369 = Array.IndexOf(ISO369_CODE, "fre")
                   UI.DROP(INPUT)
                   ' With French matching no track, audio falls back to the first track and the
                   ' English subtitle stays off.
                   Assert.Equal({True, False}, MOVIE(1).AUDIO.Select(Function(A) A.ENABLED).ToArray())
                   Assert.False(MOVIE(1).SUBTITLE(0).ENABLED)
                   ' These shared defaults are put back for the tests that follow.
                   B4.AUDIO_DEFAULT = SELECTION.FIRST
                   B4.SUBTITLE_DEFAULT = SELECTION.NONE
               End Sub)
    End Sub

End Class
