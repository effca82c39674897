''' <summary>The PROFILES, SETTINGS and error screens over MAIN, and the window's close.</summary>
Public Class T_SCREENS

    Private Shared Function ITEM(FORM As Form, TEXT As String) As Button
        ' Only buttons whose Tag is an Integer are matched, so another button on the form with the
        ' same caption is not picked.
        Return FORM.Controls.OfType(Of Button)().First(Function(B) TypeOf B.Tag Is Integer AndAlso B.Text = TEXT)
    End Function

    <Fact>
    Public Sub PROFILES_CHANGES_ARE_SAVED_TO_THE_PROFILES_FILE()
        UI.Run(Sub()
                   Dim M = UI.MAIN_FORM()
                   ' The profiles file sits in the test data folder that MAIN_FORM sets up.
                   Dim FILE_4P As String = Path.Combine(M_VARIABLES.DATA_FOLDER, "BOX4.4P")
                   Try
                       ' IN_WINDOW starts its timer before the press, so these steps run while
                       ' F_PROFILES is open over MAIN.
                       UI.IN_WINDOW(Function() F.F_PROFILES, Sub() UI.PRESS(M.B_PROFILES), Sub()
                                                                                           ' MAIN's file button is off while the profiles
                                                                                           ' screen shows and is on again after it returns.
                                                                                           Assert.False(M.B_FILE.Enabled)
                                                                                           UI.CLICK(F.F_PROFILES.B_MKV_CODEC)
                                                                                           UI.CLICK(ITEM(F.F_PROFILES, "AAC"))
                                                                                           UI.CLICK(F.F_PROFILES.B_MP4_BPS_2)
                                                                                           UI.CLICK(ITEM(F.F_PROFILES, "224K"))
                                                                                           UI.CLICK(F.F_PROFILES.B_MKV_DAN)
                                                                                           ' Pressing P_PROFILE switches the chosen profile;
                                                                                           ' after the return PROFILE_GLOBAL is MP4 and the
                                                                                           ' setting holds 1.
                                                                                           UI.PRESS(F.F_PROFILES.P_PROFILE)
                                                                                           UI.CLICK(F.F_PROFILES.B_RETURN)
                                                                                       End Sub)
                       Assert.True(M.B_FILE.Enabled)
                       ' The saved file keeps 1000 on its first line, then one line for each of
                       ' the two profiles, changed from the defaults T_START expects.
                       Assert.Equal({"1000", "0|0|0|2|1|2|2|1", "1|1|0|3|0|2|0|1"}, File.ReadAllLines(FILE_4P))
                       Assert.Equal(PROFILE.MP4, PROFILE_GLOBAL)
                       Assert.Equal(1, UI.SETTINGS.PROFILE)
                   Finally
                       ' Finally puts back profile 0 and deletes the file, so INITIALISE_PROFILE
                       ' reloads defaults and PROFILE_GLOBAL is MKV again.
                       UI.SETTINGS.PROFILE = 0
                       File.Delete(FILE_4P)
                       INITIALISE_PROFILE()
                   End Try
                   Assert.Equal(PROFILE.MKV, PROFILE_GLOBAL)
               End Sub)
    End Sub

    <Fact>
    Public Sub SETTINGS_CHANGES_THREADS_SELECTION_AND_LANGUAGE_AND_SHOWS_THE_LOG()
        UI.Run(Sub()
                   Dim M = UI.MAIN_FORM()
                   Dim S = F.F_SETTINGS
                   ' KEEP holds B4 from before the test, so Finally can put it and the saved
                   ' settings back.
                   Dim KEEP = B4
                   Try
                       ' Seeds the log with known text, which PB_FF must then show.
                       FF_LOG.Clear().Append("FFPROBE LOG")
                       ' Starting from FIRST, one click on B_A_MODE moves audio selection to
                       ' LANGUAGE, which enables the language combo.
                       B4.AUDIO_DEFAULT = SELECTION.FIRST
                       UI.IN_WINDOW(Function() F.F_SETTINGS, Sub() UI.PRESS(M.B_SETTINGS), Sub()
                                                                                           UI.CLICK(S.B_THREADS)
                                                                                           UI.CLICK(S.B_A_MODE)
                                                                                           ' Setting the index directly raises the same
                                                                                           ' selection change a user's pick does; it is saved
                                                                                           ' as AUDIO_ISO369 and named on B_A_LANGUAGE.
                                                                                           S.CB_A_CODE.SelectedIndex = Array.IndexOf(ISO369_CODE, "ger")
                                                                                           UI.PRESS(S.PB_FF)
                                                                                           Assert.True(S.T_LOG.Visible)
                                                                                           Assert.Equal("FFPROBE LOG", S.T_LOG.Text)
                                                                                           ' The first return only hides the log and leaves
                                                                                           ' SETTINGS open; the second closes the screen.
                                                                                           UI.CLICK(S.B_RETURN)
                                                                                           Assert.False(S.T_LOG.Visible)
                                                                                           Assert.True(S.Visible)
                                                                                           UI.CLICK(S.B_RETURN)
                                                                                       End Sub)
                       Assert.False(S.Visible)
                       ' One click on B_THREADS gives THROTTLED, labelled SINGLE, and saves it to
                       ' FF_THREADS.
                       Assert.Equal(THREAD.THROTTLED, B4.THREADS)
                       Assert.Equal(THREAD.THROTTLED, CType(UI.SETTINGS.FF_THREADS, THREAD))
                       Assert.Equal("SINGLE", S.B_THREADS.Text)
                       Assert.Equal(SELECTION.LANGUAGE, B4.AUDIO_DEFAULT)
                       Assert.True(S.CB_A_CODE.Enabled)
                       Assert.Equal("GERMAN   (DEUTSCH)", S.B_A_LANGUAGE.Text)
                       Assert.Equal(Array.IndexOf(ISO369_CODE, "ger"), UI.SETTINGS.AUDIO_ISO369)
                   Finally
                       B4 = KEEP
                       UI.SETTINGS.FF_THREADS = KEEP.THREADS
                       UI.SETTINGS.AUDIO_DEFAULT = KEEP.AUDIO_DEFAULT
                       UI.SETTINGS.AUDIO_ISO369 = KEEP.AUDIO_ISO369
                       INITIALISE_SETTINGS()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub AN_ERROR_SHOWS_THE_ERROR_DIALOG_WITH_ITS_DETAILS()
        UI.Run(Sub()
                   UI.MAIN_FORM()
                   Dim FILE_4P As String = Path.Combine(M_VARIABLES.DATA_FOLDER, "BOX4.4P")
                   Dim SHOWN As String = Nothing
                   Try
                       ' A first line that is not a version makes INITIALISE_PROFILE fail and show
                       ' F_DIALOG.
                       File.WriteAllText(FILE_4P, "NOT A VERSION")
                       UI.IN_WINDOW(Function() F.F_DIALOG, Sub() INITIALISE_PROFILE(), Sub()
                                                                                       ' The two detail labels are joined with a bar so
                                                                                       ' they can be checked after the cleanup: the joined
                                                                                       ' text starts with PROFILES_LOAD and includes the
                                                                                       ' bad line.
                                                                                       SHOWN = F.F_DIALOG.L_2.Text & "|" & F.F_DIALOG.L_3.Text
                                                                                       UI.CLICK(F.F_DIALOG.B_RETURN)
                                                                                   End Sub)
                   Finally
                       File.Delete(FILE_4P)
                       INITIALISE_PROFILE()
                   End Try
                   Assert.StartsWith("PROFILES_LOAD|", SHOWN)
                   Assert.Contains("NOT A VERSION", SHOWN)
                   ' Once the dialog is closed, the state is back to NORMAL.
                   Assert.Equal(APP.NORMAL, B4_STATE)
               End Sub)
    End Sub

    <Fact>
    Public Sub THE_WINDOW_CLOSES_WITH_A_FADE_ONLY_WHEN_IDLE()
        UI.Run(Sub()
                   Dim M = UI.MAIN_FORM()
                   ' While a folder is being read, Close is refused and the form is not disposed.
                   B4_STATE = APP.INPUT_FOLDER
                   M.Close()
                   Assert.False(M.IsDisposed)
                   B4_STATE = APP.NORMAL

                   UI.CLICK(M.B_CLOSE)
                   ' B_CLOSE fades the form to opacity 0 before it is disposed.
                   Assert.Equal(0, M.Opacity)
                   Assert.True(M.IsDisposed)
                   ' A disposed default form is replaced by a new instance on next access, so
                   ' MAIN_FORM opens a fresh MAIN at full opacity.
                   Assert.Equal(1, UI.MAIN_FORM().Opacity)
               End Sub)
    End Sub

End Class
