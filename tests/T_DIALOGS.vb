''' <summary>FILE and FOLDER through their dialogs.</summary>
Public Class T_DIALOGS

    ''' <summary>Presses BUTTON, then the dialog's OK or Open button once the dialog shows.</summary>
    Private Shared Sub ANSWER(BUTTON As Control, Optional FILE_NAME As String = Nothing)
        ' The timer is started before the press so that its 100 ms ticks can answer a modal dialog
        ' opened by the press itself; that dialog's message loop keeps running the ticks on the UI
        ' thread.
        Dim T As New Timer With {.Interval = 100}
        AddHandler T.Tick, Sub()
                               ' Until a visible modal form other than MAIN is open this is
                               ' Nothing, and the tick just waits for the next one.
                               Dim D = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(X) Not TypeOf X Is MAIN AndAlso X.Visible AndAlso X.Modal)
                               If D Is Nothing Then Exit Sub
                               T.Stop()
                               Dim ALL = ALL_CONTROLS(D)
                               ' The name goes into the first DropDown-style combo box; First
                               ' throws if the dialog has none.
                               If FILE_NAME IsNot Nothing Then ALL.OfType(Of ComboBox)().First(Function(C) C.DropDownStyle = ComboBoxStyle.DropDown).Text = FILE_NAME
                               ' Matching both captions lets one helper answer the folder dialog's
                               ' OK and the file dialog's Open.
                               ALL.OfType(Of Button)().First(Function(B) B.Text = "OK" OrElse B.Text = "Open").PerformClick()
                           End Sub
        T.Start()
        UI.PRESS(BUTTON)
    End Sub

    Private Shared Function ALL_CONTROLS(C As Control) As List(Of Control)
        Dim L As New List(Of Control)
        For Each X As Control In C.Controls
            L.Add(X)
            L.AddRange(ALL_CONTROLS(X))
        Next
        Return L
    End Function

    <Fact>
    Public Sub FILE_AND_FOLDER_LOAD_THROUGH_THEIR_DIALOGS()
        Dim FOLDER As String = Path.Combine(UI.TEMP, "folder")
        Directory.CreateDirectory(FOLDER)
        UI.MEDIA(Path.Combine("folder", "a.mov"), UI.VIDEO & " -c:v libx264 -c:a aac")
        UI.MEDIA(Path.Combine("folder", "b.flv"), UI.VIDEO & " -c:v libx264 -c:a aac")
        ' c.mkv holds text, so the folder scan loads only a.mov and b.flv.
        File.WriteAllText(Path.Combine(FOLDER, "c.mkv"), "NOT A VIDEO")
        UI.Run(Sub()
                   Dim M = UI.MAIN_FORM()
                   UI.FRESH()
                   UI.SETTINGS.FOLDER_INPUT = FOLDER
                   ANSWER(M.B_FOLDER)
                   UI.WAIT_SCAN()
                   Assert.Equal({"a.mov", "b.flv"}, {MOVIE(0).INPUT.FILE, MOVIE(1).INPUT.FILE})

                   ANSWER(M.B_FILE, Path.Combine(FOLDER, "b.flv"))
                   UI.WAIT_SCAN()
                   ' Two jobs from the folder plus this file make three, since B_FILE adds to the
                   ' list instead of replacing it.
                   Assert.Equal(3, FILE_INDEX)
                   Assert.Equal("b.flv", MOVIE(2).INPUT.FILE)
               End Sub)
    End Sub

End Class
