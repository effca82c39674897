' The main window of a WPF tool that gathers input video files and starts or cancels an output
' run. Input arrives by a single-file dialog, a folder dialog or a drag-and-drop onto the job
' list. Each path fills InputFileList, records the source folder in the saved settings, sets
' BOX4_MODE and then calls FF_1_INPUT.Input_Start. BOX4_MODE is the shared state that gates the
' handlers: drops are accepted only in NONE, and the Start button cancels instead of starting
' while it is FFMPEG. The profile, settings and track panels are swapped in and out of BODY, and
' the job list is hidden while profiles or settings are shown.
Imports System.IO
Imports System.Windows
Imports Microsoft.Win32

Public Class MainWindow

    Private FilterIndex As Integer = 0

    Private Sub MainWindow_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        ' Forces a culture whose decimal separator is "." on the UI thread, so numbers formatted
        ' or parsed later on this thread use dots whatever the user's regional settings.
        Dim ci As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("en-GB")
        ci.NumberFormat.NumberDecimalSeparator = "."
        System.Threading.Thread.CurrentThread.CurrentCulture = ci
        System.Threading.Thread.CurrentThread.CurrentUICulture = System.Threading.Thread.CurrentThread.CurrentCulture

        ' Starting in NONE is what lets LISTBOX_JOBS_Drop accept files.
        BOX4_MODE = B4_MODE.NONE

        J = -1
        ' With an upper bound of -1, ReDim leaves JOB as a zero-length array.
        ReDim JOB(J)

        UCS.SETTINGS_INITIALISE()
        UCP.PROFILES_INITIALISE()
    End Sub

    Private Sub Canvas_MouseDown(sender As Object, e As Input.MouseButtonEventArgs)
        ' DragMove is only valid while the left button is down, so other buttons are ignored here.
        If e.LeftButton = Input.MouseButtonState.Pressed Then Me.DragMove()
    End Sub

    Private Sub MainWindow_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
    End Sub

    ''' <summary>
    ''' Closes whichever of the tracks, profiles or settings panels is in BODY and shows the job
    ''' list again before asking for a file.
    ''' </summary>
    Private Sub BUTTON_FILE_Click(sender As Object, e As RoutedEventArgs) Handles BUTTON_FILE.Click
        If UCT.IsLoaded = True Then
            BODY.Children.Remove(UCT)
            LISTBOX_JOBS.Visibility = Visibility.Visible
        End If
        If UCP.IsLoaded = True Then
            BODY.Children.Remove(UCP)
            LISTBOX_JOBS.Visibility = Visibility.Visible
        End If
        If UCS.IsLoaded = True Then
            BODY.Children.Remove(UCS)
            LISTBOX_JOBS.Visibility = Visibility.Visible
        End If
        LOAD_FILE()
    End Sub

    Private Sub BUTTON_FOLDER_Click(sender As Object, e As RoutedEventArgs) Handles BUTTON_FOLDER.Click
        If UCT.IsLoaded = True Then
            BODY.Children.Remove(UCT)
            LISTBOX_JOBS.Visibility = Visibility.Visible
        End If
        If UCP.IsLoaded = True Then
            BODY.Children.Remove(UCP)
            LISTBOX_JOBS.Visibility = Visibility.Visible
        End If
        If UCS.IsLoaded = True Then
            BODY.Children.Remove(UCS)
            LISTBOX_JOBS.Visibility = Visibility.Visible
        End If
        LOAD_FOLDER()
    End Sub

    ''' <summary>
    ''' The same button starts and cancels. In FFMPEG mode it only requests cancellation of
    ''' FF_OUTPUT if that exists and is busy. Otherwise it clears the panels and begins an output
    ''' run.
    ''' </summary>
    Private Sub BUTTON_START_Click(sender As Object, e As RoutedEventArgs) Handles BUTTON_START.Click
        If BOX4_MODE = B4_MODE.FFMPEG Then
            If FF_3_OUTPUT.FF_OUTPUT IsNot Nothing Then
                If FF_3_OUTPUT.FF_OUTPUT.IsBusy Then
                    FF_3_OUTPUT.FF_OUTPUT.CancelAsync()
                End If
            End If
        Else
            If UCT.IsLoaded = True Then
                BODY.Children.Remove(UCT)
                LISTBOX_JOBS.Visibility = Visibility.Visible
            End If
            If UCP.IsLoaded = True Then
                BODY.Children.Remove(UCP)
                LISTBOX_JOBS.Visibility = Visibility.Visible
            End If
            If UCS.IsLoaded = True Then
                BODY.Children.Remove(UCS)
                LISTBOX_JOBS.Visibility = Visibility.Visible
            End If

            ' With no enabled job, the user is told so, and the mode stays unchanged.
            If JobIsEnabled() = False Then
                Dim message As _Message = New _Message()
                message.Owner = Application.Current.MainWindow
                message.Opacity = 0
                message.MessageWorkerNoJobs()
                message.ShowDialog()
                Exit Sub
            End If

            ' The mode is set before Output_Start, so a second click on this button reaches the
            ' cancel branch instead of starting another run.
            BOX4_MODE = B4_MODE.FFMPEG
            MAIN_BUTTONS_DISABLED()
            FF_3_OUTPUT.Output_Start()
        End If
    End Sub

    ''' <summary>
    ''' Profiles and settings share BODY and replace each other. UCT is not removed here; only its
    ''' track list is hidden.
    ''' </summary>
    Private Sub BUTTON_PROFILES_Click(sender As Object, e As RoutedEventArgs) Handles BUTTON_PROFILES.Click
        If UCP.IsLoaded = False Then
            If UCS.IsLoaded = True Then BODY.Children.Remove(UCS)
            BODY.Children.Add(UCP)
            LISTBOX_JOBS.Visibility = Visibility.Hidden
            UCT.LISTBOX_TRACKS.Visibility = Visibility.Hidden
        End If
    End Sub

    Private Sub BUTTON_SETTINGS_Click(sender As Object, e As RoutedEventArgs) Handles BUTTON_SETTINGS.Click
        If UCS.IsLoaded = False Then
            If UCP.IsLoaded = True Then BODY.Children.Remove(UCP)
            BODY.Children.Add(UCS)
            LISTBOX_JOBS.Visibility = Visibility.Hidden
            UCT.LISTBOX_TRACKS.Visibility = Visibility.Hidden
        End If
    End Sub

    Private Sub BUTTON_MIN_Click(sender As Object, e As RoutedEventArgs) Handles BUTTON_MIN.Click
        WindowState = WindowState.Minimized
    End Sub

    Private Sub BUTTON_EXIT_Click(sender As Object, e As RoutedEventArgs) Handles BUTTON_EXIT.Click
        Close()
    End Sub

    Private Sub LOAD_FILE()
        ' J + 1 is the current job count, so loading is refused once JOB_MAXIMUM (99) jobs exist
        ' (J = 98).
        If J + 1 > JOB_MAXIMUM - 1 Then
            Dim message As _Message = New _Message()
            message.Owner = Application.Current.MainWindow
            message.Opacity = 0
            message.MessageFilesMaximum()
            message.ShowDialog()
            Exit Sub
        End If

        ' The FilterIndex field carries the filter chosen last time into the next dialog. It lives
        ' only for this window's lifetime, because it is not written to My.Settings.
        Dim Dialog As OpenFileDialog = New OpenFileDialog With {
            .Title = "Please choose your input video file.",
            .Filter = "video (*.mkv;*.mp4;*.mov;*.flv)|*.mkv;*.mp4;*.mov;*.flv|web media (*.webm)|*.webm|camera (*.mxf)|*.mxf|other (*.*)|*.*",
            .FilterIndex = FilterIndex,
            .InitialDirectory = CHECK_FOLDER_EXITS(UCS.Settings_Input_Folder),
            .FileName = String.Empty
        }

        If Dialog.ShowDialog = False Then
            Dialog = Nothing
            Exit Sub
        Else
            FilterIndex = Dialog.FilterIndex
            ' A single-file load replaces any earlier list with exactly one path. Its folder is
            ' saved so both dialogs open there next time.
            InputFileList.Clear()
            InputFileList.Add(Dialog.FileName)
            UCS.Settings_Input_Folder = Path.GetDirectoryName(InputFileList(0))
            My.Settings.INPUT_FOLDER = UCS.Settings_Input_Folder
            My.Settings.Save()
            If Dialog IsNot Nothing Then Dialog = Nothing
        End If

        ' Input_Start takes over from here, with FILE recorded as the source of InputFileList.
        BOX4_MODE = B4_MODE.FILE
        MAIN_BUTTONS_DISABLED()
        FF_1_INPUT.Input_Start()
    End Sub

    Private Sub LOAD_FOLDER()
        If J + 1 > JOB_MAXIMUM - 1 Then
            Dim message As _Message = New _Message()
            message.Owner = Application.Current.MainWindow
            message.Opacity = 0
            message.MessageFilesMaximum()
            message.ShowDialog()
            Exit Sub
        End If

        ' The Using block disposes the WinForms dialog even on the early Exit Sub when the user
        ' cancels.
        Using Dialog As System.Windows.Forms.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog
            Dialog.Description = "Please choose your input folder."
            Dialog.RootFolder = Environment.SpecialFolder.Desktop
            Dialog.ShowNewFolderButton = False
            Dialog.SelectedPath = CHECK_FOLDER_EXITS(UCS.Settings_Input_Folder)
            If Dialog.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            InputFileList.Clear()
            ' Only the folder's top level is read. Extensions are lowercased, so ".MP4" matches
            ' ".mp4".
            For Each filePath In Directory.EnumerateFiles(Dialog.SelectedPath, "*.*", SearchOption.TopDirectoryOnly)
                Dim ext As String = Path.GetExtension(filePath).ToLower
                If ext = ".mkv" OrElse ext = ".mp4" OrElse ext = ".mov" OrElse ext = ".mxf" OrElse ext = ".flv" OrElse ext = ".webm" Then
                    InputFileList.Add(filePath)
                    ' Count > JOB_MAXIMUM - 1 is Count >= JOB_MAXIMUM, so with 99 the loop stops
                    ' right after the 99th matching file is added.
                    If InputFileList.Count > JOB_MAXIMUM - 1 Then Exit For
                End If
            Next
        End Using

        ' A folder with no matching video files gets its own message and leaves the mode
        ' unchanged.
        If InputFileList.Count = 0 Then
            Dim message As _Message = New _Message()
            message.Owner = Application.Current.MainWindow
            message.Opacity = 0
            message.MessageFilesNone()
            message.ShowDialog()
            Exit Sub
        End If

        ' All entries come from the one chosen folder, so the first file's directory is that
        ' folder.
        UCS.Settings_Input_Folder = Path.GetDirectoryName(InputFileList(0))
        My.Settings.INPUT_FOLDER = UCS.Settings_Input_Folder
        My.Settings.Save()

        ' Shows the file count on the folder button, e.g. 12 matches give "12 FILES".
        CType(Application.Current.MainWindow, MainWindow).BUTTON_FOLDER_VALUE.Text = String.Format("{0} {1}", InputFileList.Count, "FILES")

        BOX4_MODE = B4_MODE.FOLDER
        MAIN_BUTTONS_DISABLED()
        FF_1_INPUT.Input_Start()

    End Sub

    ''' <summary>
    ''' Drops are ignored unless the mode is NONE, so nothing can be added while an input load or
    ''' output run is in progress.
    ''' </summary>
    Private Sub LISTBOX_JOBS_Drop(sender As Object, e As DragEventArgs) Handles LISTBOX_JOBS.Drop
        Dim ScanDroppedFolders As Boolean = True

        If BOX4_MODE <> B4_MODE.NONE Then Exit Sub

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            If J + 1 > JOB_MAXIMUM - 1 Then
                Dim message As _Message = New _Message()
                message.Owner = Application.Current.MainWindow
                message.Opacity = 0
                message.MessageFilesMaximum()
                message.ShowDialog()
                Exit Sub
            End If

            InputFileList.Clear()

            ' FileDrop data is an array of full paths, and it can mix files and folders.
            Dim droppedItems As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
            For Each item In droppedItems
                ' The cap holds over all dropped items, folders included.
                If InputFileList.Count > JOB_MAXIMUM - 1 Then Exit For

                ' Folders are expanded into their matching files. Any other path is kept or
                ' skipped on its extension alone.
                Select Case Directory.Exists(item)

                    Case True
                        ' Dropped folders are scanned only at their top level.
                        If ScanDroppedFolders = True Then
                            For Each file In Directory.EnumerateFiles(item, "*.*", SearchOption.TopDirectoryOnly)
                                Dim ext As String = Path.GetExtension(file).ToLower
                                If ext = ".mkv" OrElse ext = ".mp4" OrElse ext = ".mov" OrElse ext = ".mxf" OrElse ext = ".flv" OrElse ext = ".webm" Then
                                    InputFileList.Add(file)
                                    ' This Exit For leaves only the file loop; the check at the
                                    ' top of the item loop then stops the remaining items.
                                    If InputFileList.Count > JOB_MAXIMUM - 1 Then Exit For
                                End If
                            Next
                        End If

                    Case Else
                        Dim ext As String = Path.GetExtension(item).ToLower
                        If ext = ".mkv" OrElse ext = ".mp4" OrElse ext = ".mov" OrElse ext = ".mxf" OrElse ext = ".flv" OrElse ext = ".webm" Then
                            InputFileList.Add(item)
                            ' For a directly dropped file, this Exit For leaves the item loop
                            ' itself.
                            If InputFileList.Count > JOB_MAXIMUM - 1 Then Exit For
                        End If

                End Select

            Next

            ' If no dropped item or folder yields a supported video, the user is told, and the
            ' mode stays NONE.
            If InputFileList.Count = 0 Then
                Dim message As _Message = New _Message()
                message.Owner = Application.Current.MainWindow
                message.Opacity = 0
                message.MessageDragDropNone()
                message.ShowDialog()
                Exit Sub
            End If

            CType(Application.Current.MainWindow, MainWindow).BUTTON_FOLDER_VALUE.Text = String.Format("{0} {1}", InputFileList.Count, "FILES")

            ' A drop always uses FOLDER mode, even when only one file was dropped. Unlike the
            ' dialogs, a drop does not update the saved input folder.
            BOX4_MODE = B4_MODE.FOLDER
            MAIN_BUTTONS_DISABLED()
            FF_1_INPUT.Input_Start()
        End If

    End Sub

End Class
