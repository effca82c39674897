<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class T_START

    <Fact>
    Public Sub MAIN_WRITES_DEFAULT_PROFILES_AND_SHOWS_THE_LOADED_VALUES()
        UI.Run(Sub()
                   ' After MAIN opens, the data folder holds the default profiles file, and the
                   ' PROFILES and SETTINGS buttons show the loaded values.
                   UI.MAIN_FORM()
                   Dim LINES = File.ReadAllLines(Path.Combine(M_VARIABLES.DATA_FOLDER, "BOX4.4P"))
                   Assert.Equal({"1000", "0|0|1|2|0|2|2|1", "1|1|0|3|0|2|3|1"}, LINES)
                   Assert.Equal("MP3", F.F_PROFILES.B_MKV_CODEC.Text)
                   Assert.Equal("COPY", F.F_PROFILES.B_MKV_CODEC_2.Text)
                   ' The bitrate button is disabled while its codec shows COPY, as with B_MP4_BPS
                   ' below.
                   Assert.False(F.F_PROFILES.B_MKV_BPS_2.Enabled)
                   Assert.Equal("128K", F.F_PROFILES.B_MP4_BPS.Text)
                   ' Each setting button shows, in capitals, its TXT_BUTTON entry for the saved
                   ' index; the combo text has a leading space.
                   Assert.Equal(TXT_BUTTON.THREADS(SETTINGS.FF_THREADS).ToUpper, F.F_SETTINGS.B_THREADS.Text)
                   Assert.Equal(TXT_BUTTON.SELECTION_MODE(SETTINGS.AUDIO_DEFAULT).ToUpper, F.F_SETTINGS.B_A_MODE.Text)
                   Assert.Equal(" " & ISO369_CODE(SETTINGS.AUDIO_ISO369).ToUpper, F.F_SETTINGS.CB_A_CODE.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub A_SAVED_PROFILES_FILE_IS_READ_BACK_AND_AN_OUTDATED_ONE_RESET()
        UI.Run(Sub()
                   UI.MAIN_FORM()
                   Dim FILE_4P As String = Path.Combine(M_VARIABLES.DATA_FOLDER, "BOX4.4P")
                   Try
                       ' A valid saved file is read back into the buttons.
                       File.WriteAllLines(FILE_4P, {"1000", "0|0|0|4|1|1|0|0", "1|1|2|0|0|0|1|1"})
                       INITIALISE_PROFILE()
                       Assert.Equal("AAC", F.F_PROFILES.B_MKV_CODEC.Text)
                       Assert.Equal("96K", F.F_PROFILES.B_MKV_BPS.Text)
                       Assert.Equal("DISABLED", F.F_PROFILES.B_MKV_DAN.Text)
                       Assert.Equal("COPY", F.F_PROFILES.B_MP4_CODEC.Text)
                       Assert.False(F.F_PROFILES.B_MP4_BPS.Enabled)
                       Assert.Equal("MP3", F.F_PROFILES.B_MKV_CODEC_2.Text)

                       ' A first line of 999 instead of 1000 marks the file as outdated: the
                       ' defaults come back and the file is rewritten with 1000.
                       File.WriteAllLines(FILE_4P, {"999", "0|0|0|4|1|1|0|0"})
                       INITIALISE_PROFILE()
                       Assert.Equal("MP3", F.F_PROFILES.B_MKV_CODEC.Text)
                       Assert.Equal("1000", File.ReadAllLines(FILE_4P)(0))
                   Finally
                       ' Deleting the file and reloading leaves defaults for later tests.
                       File.Delete(FILE_4P)
                       INITIALISE_PROFILE()
                   End Try
               End Sub)
    End Sub

End Class
