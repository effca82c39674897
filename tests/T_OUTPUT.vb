''' <summary>Conversion of several enabled audio and subtitle tracks, set in F_TRACKS.</summary>
Public Class T_OUTPUT

    <Fact>
    Public Sub THE_FIRST_AND_THIRD_AUDIO_TRACKS_GET_THEIR_OWN_CODECS_AND_TWO_CHANNELS()
        ' Three audio tracks follow the video: 440, 660 and 880 Hz.
        Dim INPUT As String = UI.MEDIA("audio-3.mkv", UI.VIDEO & " -f lavfi -i sine=frequency=660:duration=2 -f lavfi -i sine=frequency=880:duration=2 -map 0 -map 1 -map 2 -map 3 -c:v libx264 -c:a ac3")
        UI.Run(Sub()
                   UI.FRESH()
                   B4.AUDIO_DEFAULT = SELECTION.ALL
                   UI.DROP(INPUT)
                   UI.IN_TRACKS(Sub()
                                 ' The second track is switched off, then the first track's codec
                                 ' menu is opened and its AAC entry is picked.
                                 UI.CLICK(TRACK.AUDIO(1).B_TRACK)
                                 UI.CLICK(TRACK.AUDIO(0).B_CODEC)
                                 UI.CLICK(F.F_TRACKS.Controls.OfType(Of Button)().First(Function(B) B.Text = "AAC"))
                             End Sub)
                   Assert.Equal(A_CODEC.AAC, MOVIE(0).AUDIO(0).CODEC)
                   Assert.Equal("AAC", TRACK.AUDIO(0).B_CODEC.Text)
                   UI.START()
                   ' The first track comes out as AAC, the third as the default MP3 and the second
                   ' not at all; each has two channels.
                   Assert.Equal({"h264:video", "aac:audio:2", "mp3:audio:2"}, UI.PROBE(UI.OUTPUT_OF(0)))
               End Sub)
    End Sub

    <Fact>
    Public Sub THE_FIRST_AND_THIRD_SUBTITLE_TRACKS_GET_THE_CODEC_THE_CONTAINER_NEEDS()
        Dim SRT As String = UI.SRT("sub.srt")
        ' Inputs 0 and 1 give video and audio, and inputs 2 to 4 give the same SubRip file three
        ' times, so there are three subtitle tracks.
        Dim INPUT As String = UI.MEDIA("subtitle-3.mkv", UI.VIDEO & " -i """ & SRT & """ -i """ & SRT & """ -i """ & SRT & """ -map 0 -map 1 -map 2 -map 3 -map 4 -c:v libx264 -c:a ac3 -c:s srt")
        UI.Run(Sub()
                   UI.FRESH()
                   B4.AUDIO_DEFAULT = SELECTION.FIRST
                   B4.SUBTITLE_DEFAULT = SELECTION.ALL
                   ' ALL is set only for the drop, so every subtitle starts on; Finally restores
                   ' NONE for later tests.
                   Try
                       UI.DROP(INPUT)
                   Finally
                       B4.SUBTITLE_DEFAULT = SELECTION.NONE
                   End Try
                   UI.IN_TRACKS(Sub() UI.CLICK(TRACK.SUBTITLE(1).B_TRACK))
                   UI.START()
                   ' With the second subtitle off, the first and third are written as subrip,
                   ' beside the first audio only.
                   Assert.Equal({"h264:video", "mp3:audio:2", "subrip:subtitle", "subrip:subtitle"}, UI.PROBE(UI.OUTPUT_OF(0)))
               End Sub)
    End Sub

    <Fact>
    Public Sub STOP_CANCELS_A_RUNNING_CONVERSION_AND_A_FAILED_ONE_ENDS_IN_ERROR()
        ' A 600-second input keeps the conversion running long enough for STOP to land partway
        ' through.
        Dim INPUT As String = UI.MEDIA("long.mkv", "-f lavfi -i testsrc=size=64x48:rate=5:duration=600 -f lavfi -i sine=duration=600 -c:v libx264 -c:a ac3")
        UI.Run(Sub()
                   UI.FRESH()
                   B4.AUDIO_DEFAULT = SELECTION.FIRST
                   UI.DROP(INPUT)
                   ' Unlike START, PRESS does not wait, so the running state can be checked.
                   UI.PRESS(UI.MAIN_FORM().B_START)
                   Assert.Equal(APP.OUTPUT_WORKER, B4_STATE)
                   Assert.True(UI.MAIN_FORM().B_STOP.Visible)
                   UI.PRESS(UI.MAIN_FORM().B_STOP)
                   UI.WaitFor(Function() B4_STATE = APP.NORMAL AndAlso FF_OUTPUT Is Nothing)
                   Assert.Equal("CANCELLED!", MOVIE(0).JOB_ENCODE.L_JOB.Text)

                   ' A conversion that ffmpeg fails, here on an input moved away after the scan.
                   Dim GONE As String = UI.MEDIA("gone.mkv", UI.VIDEO & " -c:v libx264 -c:a ac3")
                   UI.DROP(GONE)
                   ' Deleting the input after the scan leaves a job whose conversion ffmpeg fails.
                   File.Delete(GONE)
                   UI.START()
                   Assert.Equal("ERROR!", MOVIE(0).JOB_ENCODE.L_JOB.Text)
               End Sub)
    End Sub

End Class
