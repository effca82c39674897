' Runs the main window of a video batch tool. It fades the window in and out with a timer, lets
' the window be dragged from its header panel, and gives its picture-style buttons a one-pixel
' pressed effect. The three input routes (folder picker, file picker and drag-and-drop) follow the
' same order: clear old jobs, check the limit, settle the folders, fill MOVIE(FILE_INDEX) and
' INPUT_FILE_LIST, set the global profile, clear the logs, set BUTTONS and call INPUT_SCAN. These
' steps share FILE_INDEX, INPUT_JOB_LIST_COUNT and B4_STATE with the rest of the program, and
' Start and Stop act on that state.
Imports BOX4.M_ROUTINES

Public Class MAIN

    ''' <summary>
    ''' One timer serves both the fade-in and the fade-out. T_FF holds the direction that each tick
    ''' reads.
    ''' </summary>
    Dim T_FADE As New Timer
    Dim T_FF As F_FADE

    ''' <summary>
    ''' FADE_FINISH is a terminal step, so the tick after the opacity reaches its bound stops and
    ''' releases the timer.
    ''' </summary>
    Private Enum F_FADE
        FADE_IN
        FADE_OUT
        FADE_FINISH
    End Enum

    ''' <summary>
    ''' Opacity is set to 0 before the form is first shown, so the fade-in starts from an invisible
    ''' window.
    ''' </summary>
    Private Sub MAIN_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' - SET FORM FADE ON OPEN
        Me.Opacity = 0

        ' - INPUT VARIABLES
        FILE_INDEX = 0
        ' With FILE_INDEX = 0 this leaves one slot, MOVIE(0), which the input routines fill before
        ' anything is loaded.
        ReDim MOVIE(FILE_INDEX)
        INPUT_JOB_LIST_COUNT = 0
        INPUT_DIALOG_INDEX = 0

        ' - SET APP STATE
        B4_STATE = APP.NORMAL

        ' - INITIALISE SETTINGS & PROFILE
        INITIALISE_PROFILE()
        INITIALISE_SETTINGS()

        ' Focus moves to the header panel so that none of the picture buttons starts out with a
        ' focus cue.
        Me.ActiveControl = Nothing
        P_HEADER.Select()

        ' - FADE IN FORM
        T_FORM_FADE_START(F_FADE.FADE_IN)

    End Sub

    ''' <summary>
    ''' Closing is refused while B4_STATE is anything other than NORMAL, so the window stays open
    ''' during a scan or an encode.
    ''' </summary>
    Private Sub MAIN_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If B4_STATE = APP.NORMAL Then

            ' - FADE OUT FORM
            T_FORM_FADE_START(F_FADE.FADE_OUT)

            ' The fade timer ticks on the UI thread, so this loop must pump messages with DoEvents
            ' or the opacity would never drop. The 10 ms sleep keeps the wait from spinning at
            ' full speed, and the form closes only once the opacity reaches 0.
            While Me.Opacity > 0
                Threading.Thread.Sleep(10)
                Application.DoEvents()
            End While

        Else

            e.Cancel = True

        End If

    End Sub

    ''' <summary>
    ''' The direction is stored before the handler is attached and the timer started, so the first
    ''' tick already sees the new fade.
    ''' </summary>
    Private Sub T_FORM_FADE_START(TFF As F_FADE)

        T_FF = TFF

        AddHandler T_FADE.Tick, AddressOf T_FADE_Tick

        T_FADE.Interval = 10
        T_FADE.Start()

    End Sub

    ''' <summary>
    ''' Each 10 ms tick changes the opacity by 0.1. Fading in from 0 takes about ten steps to reach
    ''' 1. The next tick pins the value and sets FADE_FINISH, and the tick after that stops the
    ''' timer, detaches the handler and disposes the timer.
    ''' </summary>
    Private Sub T_FADE_Tick(obj As Object, e As EventArgs)

        Select Case T_FF
            Case F_FADE.FADE_IN
                If Me.Opacity < 1 Then
                    Me.Opacity += 0.1
                Else
                    Me.Opacity = 1
                    T_FF = F_FADE.FADE_FINISH
                End If
            Case F_FADE.FADE_OUT
                If Me.Opacity > 0 Then
                    Me.Opacity -= 0.1
                Else
                    Me.Opacity = 0
                    T_FF = F_FADE.FADE_FINISH
                End If
            Case F_FADE.FADE_FINISH
                T_FADE.Stop()
                RemoveHandler T_FADE.Tick, AddressOf T_FADE_Tick
                T_FADE.Dispose()
        End Select

    End Sub

    ' - SET UP FORM DRAG FUNCTIONS
    Public Sub P_HEADER_MouseDown(sender As Object, e As MouseEventArgs) Handles P_HEADER.MouseDown

        ' The header's mouse capture is released first, so the message built below is handled by
        ' the form's own default window procedure and the window follows the mouse.
        P_HEADER.Capture = False

        Dim M As Message = Message.Create(Handle, &HA1, New IntPtr(2), IntPtr.Zero)
        DefWndProc(M)

    End Sub

    ' - FORM CONTROL BOX
    Private Sub B_MIN_Click(sender As Object, e As EventArgs) Handles B_MIN.Click

        Me.WindowState = FormWindowState.Minimized

    End Sub

    Private Sub B_CLOSE_Click(sender As Object, e As EventArgs) Handles B_CLOSE.Click

        Me.Close()

    End Sub

    ' - BUTTON EFFECTS
    Private Sub B_FOLDER_MouseDown(sender As Object, e As MouseEventArgs) Handles B_FOLDER.MouseDown

        ' On press, the button moves one pixel left and one down from its rest position of 8,65.
        ' MouseLeave and MouseUp restore it. Refresh repaints the button at once rather than
        ' waiting for the next paint cycle.
        B_FOLDER.Left = 7
        B_FOLDER.Top = 66
        B_FOLDER.Refresh()

    End Sub

    Private Sub B_FOLDER_MouseLeave(sender As Object, e As EventArgs) Handles B_FOLDER.MouseLeave

        B_FOLDER.Left = 8
        B_FOLDER.Top = 65
        B_FOLDER.Refresh()

    End Sub

    Private Sub B_FOLDER_MouseUp(sender As Object, e As MouseEventArgs) Handles B_FOLDER.MouseUp

        B_FOLDER.Left = 8
        B_FOLDER.Top = 65
        B_FOLDER.Refresh()

        ' Focus goes to the header so the button shows no focus cue. The second Refresh repaints
        ' the button in its rest position before the long input routine blocks the UI thread.
        P_HEADER.Focus()

        B_FOLDER.Refresh()

        INPUT_LOAD_FOLDER()

    End Sub

    Private Sub B_FILE_MouseDown(sender As Object, e As MouseEventArgs) Handles B_FILE.MouseDown

        B_FILE.Left = 89
        B_FILE.Top = 66
        B_FILE.Refresh()

    End Sub

    Private Sub B_FILE_MouseLeave(sender As Object, e As EventArgs) Handles B_FILE.MouseLeave

        B_FILE.Left = 90
        B_FILE.Top = 65
        B_FILE.Refresh()

    End Sub

    Private Sub B_FILE_MouseUp(sender As Object, e As MouseEventArgs) Handles B_FILE.MouseUp

        B_FILE.Left = 90
        B_FILE.Top = 65
        B_FILE.Refresh()

        P_HEADER.Focus()

        B_FILE.Refresh()

        ' - LOAD INPUT FILE
        INPUT_LOAD_FILE()

    End Sub

    Private Sub B_PROFILES_MouseDown(sender As Object, e As MouseEventArgs) Handles B_PROFILES.MouseDown

        B_PROFILES.Left = 171
        B_PROFILES.Top = 66
        B_PROFILES.Refresh()

    End Sub

    Private Sub B_PROFILES_MouseLeave(sender As Object, e As EventArgs) Handles B_PROFILES.MouseLeave

        B_PROFILES.Left = 172
        B_PROFILES.Top = 65
        B_PROFILES.Refresh()

    End Sub

    Private Sub B_PROFILES_MouseUp(sender As Object, e As MouseEventArgs) Handles B_PROFILES.MouseUp

        B_PROFILES.Left = 172
        B_PROFILES.Top = 65
        B_PROFILES.Refresh()

        P_HEADER.Focus()

        B_PROFILES.Refresh()

        ' - SHOW PROFILES WINDOW
        SHOW_PROFILES()

    End Sub

    Private Sub B_SETTINGS_MouseDown(sender As Object, e As MouseEventArgs) Handles B_SETTINGS.MouseDown

        B_SETTINGS.Left = 253
        B_SETTINGS.Top = 66
        B_SETTINGS.Refresh()

    End Sub

    Private Sub B_SETTINGS_MouseLeave(sender As Object, e As EventArgs) Handles B_SETTINGS.MouseLeave

        B_SETTINGS.Left = 254
        B_SETTINGS.Top = 65
        B_SETTINGS.Refresh()

    End Sub

    Private Sub B_SETTINGS_MouseUp(sender As Object, e As MouseEventArgs) Handles B_SETTINGS.MouseUp

        B_SETTINGS.Left = 254
        B_SETTINGS.Top = 65
        B_SETTINGS.Refresh()

        P_HEADER.Focus()

        B_SETTINGS.Refresh()

        ' - SHOW SETTINGS WINDOW
        SHOW_SETTINGS()

    End Sub

    Private Sub B_START_MouseDown(sender As Object, e As MouseEventArgs) Handles B_START.MouseDown

        ' B_START and B_STOP use the same press and rest coordinates, 335,66 and 336,65.
        B_START.Left = 335
        B_START.Top = 66
        B_START.Refresh()

    End Sub

    Private Sub B_START_MouseLeave(sender As Object, e As EventArgs) Handles B_START.MouseLeave

        B_START.Left = 336
        B_START.Top = 65
        B_START.Refresh()

    End Sub

    Private Sub B_START_MouseUp(sender As Object, e As MouseEventArgs) Handles B_START.MouseUp

        B_START.Left = 336
        B_START.Top = 65
        B_START.Refresh()

        P_HEADER.Focus()

        B_START.Refresh()

        ' - START WORKER
        WORKER_START()

    End Sub

    Private Sub B_STOP_MouseDown(sender As Object, e As MouseEventArgs) Handles B_STOP.MouseDown

        B_STOP.Left = 335
        B_STOP.Top = 66
        B_STOP.Refresh()

    End Sub

    Private Sub B_STOP_MouseLeave(sender As Object, e As EventArgs) Handles B_STOP.MouseLeave

        B_STOP.Left = 336
        B_STOP.Top = 65
        B_STOP.Refresh()

    End Sub

    Private Sub B_STOP_MouseUp(sender As Object, e As MouseEventArgs) Handles B_STOP.MouseUp

        B_STOP.Left = 336
        B_STOP.Top = 65
        B_STOP.Refresh()

        P_HEADER.Focus()

        B_STOP.Refresh()

        ' - STOP WORKER
        WORKER_STOP()

    End Sub

    ' - INPUT BUTTONS, DRAG AND DROP HANDLERS
    Private Sub INPUT_LOAD_FOLDER()

        ' The order matters. Clearing may reset FILE_INDEX, INPUT_MAX tests that FILE_INDEX, and
        ' INPUT_IO_PATHS writes into MOVIE(FILE_INDEX), which the clear may just have recreated.
        Try
            ' - INPUT FOLDER LOAD ROUTINE

            ' - PRE INPUTS - CHECK FOR EXISTING ITEMS AND CLEAR
            INPUT_CLEAR_CHECK()

            ' - CHECK INPUT LIMIT
            If INPUT_MAX() Then Exit Sub

            ' - SET UP IO PATHS
            INPUT_IO_PATHS()

            ' The folder dialog opens at the last saved input folder, and the New Folder button is
            ' hidden.
            Using FBD As New FolderBrowserDialog

                FBD.Description = "PLEASE SELECT YOUR INPUT VIDEO FOLDER"
                FBD.RootFolder = Environment.SpecialFolder.Desktop
                FBD.ShowNewFolderButton = False

                MOVIE(FILE_INDEX).INPUT.FOLDER = My.Settings.FOLDER_INPUT
                FBD.SelectedPath = MOVIE(FILE_INDEX).INPUT.FOLDER

                If FBD.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    ' The short sleep and DoEvents let the closed dialog vanish and the form
                    ' repaint before the directory is read.
                    Threading.Thread.Sleep(50)
                    Application.DoEvents()

                    ' - BUILD FILE LIST AND STORE IN ARRAY
                    INPUT_FILE_LIST_INDEX = 0
                    ' The list starts with one empty slot. Each match grows the array only as
                    ' needed: the first match reuses slot 0 and later matches add one slot each.
                    ' Three matching files leave the array at length 3 and the index at 3.
                    ReDim INPUT_FILE_LIST(INPUT_FILE_LIST_INDEX)

                    Dim DI As New System.IO.DirectoryInfo(FBD.SelectedPath)
                    ' GetFiles reads only the top level of the chosen folder. Subfolders are not
                    ' searched.
                    Dim FI_arr As System.IO.FileInfo() = DI.GetFiles()

                    For Each fi As System.IO.FileInfo In FI_arr
                        ' The extension is lowercased, so "CLIP.MP4" is accepted as ".mp4".
                        Dim fis As String = fi.Extension.ToLower()
                        If fis = ".mkv" OrElse fis = ".mp4" OrElse fis = ".mov" OrElse fis = ".mxf" OrElse fis = ".flv" Then
                            ReDim Preserve INPUT_FILE_LIST(INPUT_FILE_LIST_INDEX)
                            INPUT_FILE_LIST(INPUT_FILE_LIST_INDEX) = fi.FullName
                            INPUT_FILE_LIST_INDEX += 1
                        End If
                    Next

                    ' - CHECK FILE LIST ARRAY NOT EMPTY
                    If INPUT_FILE_LIST_INDEX = 0 Then
                        T_SLIDER_START("NO  COMPATIBLE  FILES  FOUND!")
                        Exit Sub
                    Else
                        ' The index is set back to 0 so the first listed file supplies the folder
                        ' and name of MOVIE(FILE_INDEX). The folder is saved so the next dialog
                        ' opens there.
                        INPUT_FILE_LIST_INDEX = 0
                        MOVIE(FILE_INDEX).INPUT.FOLDER = System.IO.Path.GetDirectoryName(INPUT_FILE_LIST(INPUT_FILE_LIST_INDEX))
                        MOVIE(FILE_INDEX).INPUT.FILE = System.IO.Path.GetFileName(INPUT_FILE_LIST(INPUT_FILE_LIST_INDEX))
                        My.Settings.FOLDER_INPUT = MOVIE(FILE_INDEX).INPUT.FOLDER
                        My.Settings.Save()
                    End If

                Else

                    ' A cancelled dialog leaves the current jobs cleared and the folder settings
                    ' saved, but starts no scan.
                    Exit Sub

                End If
            End Using

            ' - SET GLOBAL PROFILE
            MOVIE(FILE_INDEX).OUTPUT.PROFILE = PROFILE_GLOBAL

            ' - INPUT FOLDER READY FOR SCAN
            FF_LOG.Clear()
            ' Both logs are emptied so the new scan's output does not mix with an earlier run.
            ' BUTTONS then switches the UI to folder-input mode before the scan starts.
            F_SETTINGS.T_LOG.Text = String.Empty
            BUTTONS(APP.INPUT_FOLDER)
            INPUT_SCAN()

        Catch ex As Exception

            ' Any exception from the clear, dialog, directory read or scan is routed to
            ' DIALOG_ERROR, and the routine ends.
            DIALOG_ERROR(ex, 0)

        End Try

    End Sub

    Private Sub INPUT_LOAD_FILE()

        Try
            ' - INPUT FILE LOAD ROUTINE

            ' - PRE INPUTS - CHECK FOR EXISTING ITEMS AND CLEAR
            INPUT_CLEAR_CHECK()

            ' - CHECK INPUT LIMIT
            If INPUT_MAX() Then Exit Sub

            ' - SET UP IO PATHS
            INPUT_IO_PATHS()

            ' - SET DIALOG PARAMETERS AND RESTORE PREVIOUS INDEX
            Using OFD As New OpenFileDialog

                OFD.Title = "PLEASE SELECT YOUR INPUT VIDEO FILE"
                OFD.Filter = "video (*.mkv;*.mp4;*.mov;*.flv)|*.mkv;*.mp4;*.mov;*.flv|camera (*.mxf)|*.mxf|other (*.*)|*.*"
                ' The filter chosen last time is reused and written back after OK, so the dialog
                ' keeps the user's last filter for this session. MXF files have their own filter
                ' entry.
                OFD.FilterIndex = INPUT_DIALOG_INDEX
                OFD.FileName = String.Empty
                ' INPUT_IO_PATHS has just set this folder to the saved input folder, or to the
                ' Videos folder if that one is missing.
                OFD.InitialDirectory = MOVIE(FILE_INDEX).INPUT.FOLDER

                If OFD.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    ' - RESTORE PREVIOUS INDEX
                    INPUT_DIALOG_INDEX = OFD.FilterIndex

                    Threading.Thread.Sleep(50)
                    Application.DoEvents()

                    ' A single file needs no INPUT_FILE_LIST. Its folder and name go straight into
                    ' MOVIE(FILE_INDEX), and the folder is saved for the next dialog.
                    MOVIE(FILE_INDEX).INPUT.FOLDER = System.IO.Path.GetDirectoryName(OFD.FileName)
                    MOVIE(FILE_INDEX).INPUT.FILE = System.IO.Path.GetFileName(OFD.FileName)
                    My.Settings.FOLDER_INPUT = MOVIE(FILE_INDEX).INPUT.FOLDER
                    My.Settings.Save()

                Else

                    Exit Sub

                End If

            End Using

            ' - SET GLOBAL PROFILE
            MOVIE(FILE_INDEX).OUTPUT.PROFILE = PROFILE_GLOBAL

            ' - INPUT FILE READY FOR SCAN
            FF_LOG.Clear()
            F_SETTINGS.T_LOG.Text = String.Empty
            BUTTONS(APP.INPUT_FILE)
            INPUT_SCAN()

        Catch ex As Exception

            DIALOG_ERROR(ex, 0)

        End Try

    End Sub

    ''' <summary>
    ''' The drop effect is set only for file drops while the app is idle. Otherwise the effect stays
    ''' at its default and the cursor shows the drop as refused.
    ''' </summary>
    Private Sub MAIN_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter

        ' - DRAG AND DROP INPUT DRAG ENTER EVENT

        If B4_STATE = APP.NORMAL Then

            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.All
            End If

        End If

    End Sub

    ''' <summary>
    ''' The state is checked again on drop, since it could have changed after the drag entered the
    ''' form.
    ''' </summary>
    Private Sub MAIN_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop

        ' - DRAG AND DROP INPUT DRAG DROP EVENT

        If B4_STATE = APP.NORMAL Then

            If e.Data.GetDataPresent(DataFormats.FileDrop) Then

                Try
                    ' - INPUT DRAG DROP ROUTINE

                    ' - PRE INPUTS - CHECK FOR EXISTING ITEMS AND CLEAR
                    INPUT_CLEAR_CHECK()

                    ' - CHECK INPUT LIMIT
                    If INPUT_MAX() Then Exit Sub

                    ' - SET UP IO PATHS
                    INPUT_IO_PATHS()

                    ' - BUILD FILE LIST AND STORE IN ARRAY
                    INPUT_FILE_LIST_INDEX = 0
                    ReDim INPUT_FILE_LIST(INPUT_FILE_LIST_INDEX)

                    Dim FILES As String() = e.Data.GetData(DataFormats.FileDrop)

                    For i As Integer = 0 To FILES.Length - 1

                        ' - CHECK FOR DIRECTORY
                        Dim DI As String = FILES(i)
                        ' Dropped directories are skipped, not expanded. Only dropped files with a
                        ' listed extension are collected, in the order they were dropped.
                        If Not IO.Directory.Exists(DI) Then

                            ' - CHECK FILE EXTENSION COMPATIBLE
                            Dim fis As String = System.IO.Path.GetExtension(DI).ToLower()
                            If fis = ".mkv" OrElse fis = ".mp4" OrElse fis = ".mov" OrElse fis = ".mxf" OrElse fis = ".flv" Then
                                ReDim Preserve INPUT_FILE_LIST(INPUT_FILE_LIST_INDEX)
                                INPUT_FILE_LIST(INPUT_FILE_LIST_INDEX) = DI
                                INPUT_FILE_LIST_INDEX += 1
                            End If

                        End If

                    Next

                    ' - CHECK FILE LIST ARRAY NOT EMPTY
                    If INPUT_FILE_LIST_INDEX = 0 Then
                        T_SLIDER_START("NO  COMPATIBLE  FILES  FOUND!")
                        Exit Sub
                    Else
                        ' The number of accepted files picks the UI mode. Dropping a.mp4, b.mkv
                        ' and notes.txt gives 2 and folder mode, while a single video gives file
                        ' mode.
                        Select Case INPUT_FILE_LIST_INDEX
                            Case 1
                                BUTTONS(APP.INPUT_FILE)
                            Case Else
                                BUTTONS(APP.INPUT_FOLDER)
                        End Select
                        ' As in the folder route, the first accepted file fills MOVIE(FILE_INDEX).
                        ' Unlike the button routes, this path does not write the drop's folder to
                        ' FOLDER_INPUT.
                        INPUT_FILE_LIST_INDEX = 0
                        MOVIE(FILE_INDEX).INPUT.FOLDER = System.IO.Path.GetDirectoryName(INPUT_FILE_LIST(INPUT_FILE_LIST_INDEX))
                        MOVIE(FILE_INDEX).INPUT.FILE = System.IO.Path.GetFileName(INPUT_FILE_LIST(INPUT_FILE_LIST_INDEX))
                    End If

                    ' - SET GLOBAL PROFILE
                    MOVIE(FILE_INDEX).OUTPUT.PROFILE = PROFILE_GLOBAL

                    ' - INPUT FILE READY FOR SCAN
                    FF_LOG.Clear()
                    F_SETTINGS.T_LOG.Text = String.Empty
                    INPUT_SCAN()

                Catch ex As Exception

                    DIALOG_ERROR(ex, 0)

                End Try

            End If

        End If

    End Sub

    ''' <summary>
    ''' This clears only when jobs exist. It disposes the three job objects for entries 0 to
    ''' INPUT_JOB_LIST_COUNT - 1, then shrinks MOVIE back to the single slot 0 and resets
    ''' FILE_INDEX.
    ''' </summary>
    Private Sub INPUT_CLEAR_CHECK()

        ' - CHECK FOR EXISTING ITEMS AND CLEAR

        If INPUT_JOB_LIST_COUNT <> 0 Then

            ' Disposal has to come before the ReDim below. Once MOVIE shrinks to one slot, this
            ' loop would have no entries left to reach.
            For i As Integer = 0 To INPUT_JOB_LIST_COUNT - 1
                If MOVIE(i).JOB_PROGRESS IsNot Nothing Then MOVIE(i).JOB_PROGRESS.Dispose()
                If MOVIE(i).JOB_ENCODE IsNot Nothing Then MOVIE(i).JOB_ENCODE.Dispose()
                If MOVIE(i).JOB IsNot Nothing Then
                    MOVIE(i).JOB.Dispose()
                End If
            Next

            FILE_INDEX = 0
            ReDim MOVIE(FILE_INDEX)
            INPUT_JOB_LIST_COUNT = 0

        End If

    End Sub

    ''' <summary>
    ''' Input is allowed while FILE_INDEX is below INPUT_FILE_LIMIT (99). For example, FILE_INDEX =
    ''' 98 passes and FILE_INDEX = 99 is blocked with a message and a sound.
    ''' </summary>
    Private Function INPUT_MAX() As Boolean

        ' - CHECK INPUT LIMIT

        If FILE_INDEX < INPUT_FILE_LIMIT Then
            Return False
        Else
            T_SLIDER_START("MAXIMUM  FILES  REACHED" & Environment.NewLine & "DURING  A  SINGLE  OPERATION")
            My.Computer.Audio.Play(My.Resources.notify_dialog, AudioPlayMode.Background)
            Return True
        End If

    End Function

    ''' <summary>
    ''' Each folder falls back to the user's Videos folder when its saved value is blank, whitespace
    ''' or no longer exists. The results are saved back, so a saved output folder on a removed drive
    ''' is replaced by Videos from then on.
    ''' </summary>
    Private Sub INPUT_IO_PATHS()

        ' - SET UP IO PATHS

        ' - SET IO FOLDERS
        MOVIE(FILE_INDEX).INPUT.FOLDER = My.Settings.FOLDER_INPUT
        MOVIE(FILE_INDEX).OUTPUT.FOLDER = My.Settings.FOLDER_OUTPUT
        If String.IsNullOrWhiteSpace(MOVIE(FILE_INDEX).INPUT.FOLDER) Then MOVIE(FILE_INDEX).INPUT.FOLDER = Environment.GetFolderPath(System.Environment.SpecialFolder.MyVideos)
        If Not IO.Directory.Exists(MOVIE(FILE_INDEX).INPUT.FOLDER) Then MOVIE(FILE_INDEX).INPUT.FOLDER = Environment.GetFolderPath(System.Environment.SpecialFolder.MyVideos)
        If String.IsNullOrWhiteSpace(MOVIE(FILE_INDEX).OUTPUT.FOLDER) Then MOVIE(FILE_INDEX).OUTPUT.FOLDER = Environment.GetFolderPath(System.Environment.SpecialFolder.MyVideos)
        If Not IO.Directory.Exists(MOVIE(FILE_INDEX).OUTPUT.FOLDER) Then MOVIE(FILE_INDEX).OUTPUT.FOLDER = Environment.GetFolderPath(System.Environment.SpecialFolder.MyVideos)

        My.Settings.FOLDER_INPUT = MOVIE(FILE_INDEX).INPUT.FOLDER
        My.Settings.FOLDER_OUTPUT = MOVIE(FILE_INDEX).OUTPUT.FOLDER
        My.Settings.Save()

    End Sub

    ' - SHOW PROFILES SUBROUTINE
    Private Sub SHOW_PROFILES()

        ' - OPEN PROFILE WINDOW
        F_PROFILES.ShowDialog(Me)

    End Sub

    ' - SHOW SETTINGS SUBROUTINE
    Private Sub SHOW_SETTINGS()

        ' - OPEN SETTINGS WINDOW
        F_SETTINGS.ShowDialog(Me)

    End Sub

    ' - WORKER START
    Private Sub WORKER_START()

        ' - START JOB

        ' - SET UI TO OUTPUT ACTIVE
        If INPUT_JOB_LIST_COUNT <> 0 Then
            T_SLIDER_START("YOU  NEED  TO  LOAD  A  NEW  FILE")
            My.Computer.Audio.Play(My.Resources.notify_dialog, AudioPlayMode.Background)
        Else
            If FILE_INDEX = 0 Then
                T_SLIDER_START("YOU  NEED  TO  LOAD  A  NEW  FILE")
                My.Computer.Audio.Play(My.Resources.notify_dialog, AudioPlayMode.Background)
            Else
                ' - CHECK ANY JOBS ENABLED
                If JOB_ENABLED() Then
                    ' The body panel is scrolled back to the top before the logs are cleared, the
                    ' UI is switched to worker mode and the encode begins.
                    P_BODY.AutoScrollPosition = New System.Drawing.Point(0, 0)
                    FF_LOG.Clear()
                    F_SETTINGS.T_LOG.Text = String.Empty
                    BUTTONS(APP.OUTPUT_WORKER)
                    OUTPUT_ENCODE()
                Else
                    T_SLIDER_START("YOU  HAVE  NO  ENABLED  JOBS")
                    My.Computer.Audio.Play(My.Resources.notify_dialog, AudioPlayMode.Background)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Scans entries 0 to FILE_INDEX - 1 and returns on the first enabled one. With FILE_INDEX = 3
    ''' and only MOVIE(2) enabled, it returns True on the third pass. With FILE_INDEX = 0 the loop
    ''' never runs, so it returns False.
    ''' </summary>
    Private Function JOB_ENABLED() As Boolean

        ' - CHECK JOB ENABLED

        For i As Integer = 0 To FILE_INDEX - 1
            If MOVIE(i).ENABLED Then
                Return True
            End If
        Next
        Return False

    End Function

    ''' <summary>
    ''' Only a folder scan or an encode responds. In any other state the Stop button does nothing.
    ''' </summary>
    Private Sub WORKER_STOP()

        ' - STOP ALL FF PROCESS


        Select Case B4_STATE

            Case APP.INPUT_FOLDER
                ' - CANCEL FOLDER SCAN
                T_SLIDER_START("A  CANCEL  REQUEST  HAS  BEEN  ISSUED")
                ' For a folder scan, the only action here is the button state set by
                ' BUTTONS(APP.INPUT_CANCEL).
                BUTTONS(APP.INPUT_CANCEL)

            Case APP.OUTPUT_WORKER
                ' - CANCEL JOB ENCODE
                T_SLIDER_START("A  CANCEL  REQUEST  HAS  BEEN  ISSUED")
                BUTTONS(APP.OUTPUT_CANCEL)
                ' The Nothing check skips the cancel request when FF_OUTPUT has not been created.
                ' CancelAsync only asks for cancellation and returns at once.
                If FF_OUTPUT IsNot Nothing Then
                    FF_OUTPUT.CancelAsync()
                End If

        End Select

    End Sub


End Class
