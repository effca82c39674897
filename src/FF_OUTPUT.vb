' Runs a queue of ffmpeg remux jobs one at a time on a BackgroundWorker. Each command line is
' built from the current job's input and output settings, and live FPS, ETA and percentage appear
' in that job's list entry. FF_MPEG_OUTPUT_START picks the first enabled job, and DoWork launches
' ffmpeg and parses its stderr through FF_ErrorDataRecieved, whose progress reports
' ProgressChanged shows on the UI thread. RunWorkerCompleted either advances through
' FF_MPEG_OUTPUT_NEXT or, on error or cancellation, shows a dialog and resets everything through
' CLEAR_RESET. The module-level ID is the shared cursor into JOB that every CLI builder and UI
' update reads, and only START and NEXT change it, before a worker is started.
Option Explicit On
Option Infer On

Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media.Imaging

Module FF_OUTPUT

    ''' <summary>
    ''' Index into JOB of the job being processed. START sets it to 0 and NEXT advances it, and each
    ''' skipped disabled job also advances it while its entry is removed from the top of
    ''' LISTBOX_JOBS.
    ''' </summary>
    Public ID As Integer

    ' List Of Regex For FFMPEG Video Encoding Status

    Private RX_FPS As New Regex("fps=\s*\d+")
    '   PURPOSE....: Create [REGEX PARSER] To Extract Frames Per Second
    '   INPUT......: [fps=123]
    '   OUTPUT.....: [123] (*As Integer)

    Private RX_TIME As New Regex("time=\d{1,2}\:\d{1,2}\:\d{1,2}")
    '   PURPOSE....: Create [REGEX PARSER] To Extract Video Process Time
    '   INPUT......: [time=0:01:23]
    '   OUTPUT.....: [0:01:23]
    Private RX As Match

    ' FFMPEG OUTPUT STATUS TIMING

    Private START_TIME As Date
    '    PURPOSE....: To Hold Start Time When FFMPEG COMMAND Is Called/Executed
    '    EXAMPLE....: START_TIME = System.DateTime.Now

    Private CURRENT_TIME As Double
    '    PURPOSE....: Is Updated By [REGEX PARSER RX_TIME],
    '                 to hold Current Encoding Time
    '    EXAMPLE....: Time=0:01:23

    ' FFMPEG OUTPUT STATUS Values/Variables (These are the final values used to pass onto the controls for update)

    Private Output_Display_FPS As Integer
    ''' <summary>
    ''' Seconds left, estimated from ffmpeg's position and wall-clock time, clamped to 0..35999 so
    ''' it formats as H:mm:ss below ten hours. It is written on the stderr reader thread and read on
    ''' the UI thread in ProgressChanged.
    ''' </summary>
    Private Output_Display_ETA As Double
    ''' <summary>
    ''' Whole-number percentage in 0..100 that is passed to ReportProgress.
    ''' </summary>
    Private Output_Display_PROGRESS As Integer

    ''' <summary>
    ''' Next ffmpeg input number to give an imported subtitle file. Input 0 is always the main file,
    ''' so it is reset to 1 whenever a job has subtitles.
    ''' </summary>
    Private Map As Integer

    ' FFMPEG OUTPUT PROGRESS BARWORKER [BACKGROUNDWORKER]

    Public WithEvents FF_MPEG As BackgroundWorker

    ''' <summary>
    ''' Starts a batch: it locks every job entry, skips leading disabled jobs and launches ffmpeg
    ''' for the first enabled one.
    ''' </summary>
    Public Sub FF_MPEG_OUTPUT_START()

        ID = 0
        MAIN_BUTTONS_DISABLED_JOB()

        For I As Integer = 0 To (JOB.Count - 1)
            JOB(I).IsEnabled = False
        Next

        For I As Integer = ID To (JOB.Count - 1)
            If JOB(ID).Job_Enabled Then
                Exit For
            Else
                DirectCast(Application.Current.MainWindow, MainWindow).LISTBOX_JOBS.Items.RemoveAt(0)
                ID += 1
            End If
        Next

        JOB(ID).OUTPUT_UPDATE_FPS.Text = "-"
        JOB(ID).OUTPUT_UPDATE_ETA.Text = "-"
        JOB(ID).OUTPUT_UPDATE_PROGRESS.Content = "-"
        DirectCast(Application.Current.MainWindow, MainWindow).LISTBOX_JOBS.ScrollIntoView(JOB(ID))
        ' DoEvents and the 100 ms pause let the "-" placeholders and the scroll render before the
        ' worker starts.
        System.Windows.Forms.Application.DoEvents()
        System.Threading.Thread.Sleep(100)
        ' START_TIME is taken just before the worker starts, so the ETA's elapsed time covers only
        ' this job's ffmpeg run.
        START_TIME = System.DateTime.Now
        JOB(ID).OUTPUT_UPDATE.Visibility = Visibility.Visible
        ' A fresh worker is made for each job; assigning the WithEvents field hooks the Handles
        ' methods to it. Cancellation support lets DoWork see CancellationPending.
        FF_MPEG = New BackgroundWorker With {
            .WorkerSupportsCancellation = True,
            .WorkerReportsProgress = True
        }
        FF_MPEG.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread. It launches ffmpeg with the current job's arguments and blocks
    ''' until it exits. A cancel becomes a kill, and a nonzero exit code becomes an exception that
    ''' RunWorkerCompleted receives as e.Error.
    ''' </summary>
    Private Sub FF_MPEG_DoWork(sender As Object, e As DoWorkEventArgs) Handles FF_MPEG.DoWork

        Using FF_MPEG_Process As New Process
            FF_MPEG_Process.StartInfo.WorkingDirectory = My.Application.Info.DirectoryPath
            ' The path is relative to the working directory set above, i.e. the bin folder beside
            ' the application.
            FF_MPEG_Process.StartInfo.FileName = "bin" & System.IO.Path.DirectorySeparatorChar & "ffmpeg.exe"
            ' The arguments are built on this worker thread; building them reads JOB(ID) and sets
            ' Imported_Map values as a side effect.
            FF_MPEG_Process.StartInfo.Arguments = FFMPEG_CLI_PARAMETERS()
            FF_MPEG_Process.StartInfo.UseShellExecute = False
            FF_MPEG_Process.StartInfo.CreateNoWindow = True
            ' ffmpeg writes its status lines (fps, time) to stderr, so only stderr is redirected
            ' and read asynchronously, line by line.
            FF_MPEG_Process.StartInfo.RedirectStandardError = True
            FF_MPEG_Process.StartInfo.StandardErrorEncoding = Encoding.UTF8
            AddHandler FF_MPEG_Process.ErrorDataReceived, AddressOf FF_ErrorDataRecieved
            FF_MPEG_Process.Start()
            FF_MPEG_Process.PriorityClass = ProcessPriorityClass.Normal
            FF_MPEG_Process.BeginErrorReadLine()
            ' Polls the process so that a cancel request is noticed while ffmpeg runs.
            While Not FF_MPEG_Process.HasExited
                ' Killed once: a second Kill on a process that is still terminating throws.
                If FF_MPEG.CancellationPending And Not e.Cancel Then
                    FF_MPEG_Process.Kill()
                    ' Unhooking the handler stops any remaining lines from the killed process
                    ' updating the progress display.
                    RemoveHandler FF_MPEG_Process.ErrorDataReceived, AddressOf FF_ErrorDataRecieved
                    e.Cancel = True
                End If
            End While
            ' Waits for ffmpeg's last stderr lines, so none reaches ReportProgress after DoWork.
            FF_MPEG_Process.WaitForExit()
            ' A conversion that ffmpeg failed ends as an error.
            If Not e.Cancel And FF_MPEG_Process.ExitCode <> 0 Then Throw New Exception($"ffmpeg exited with code {FF_MPEG_Process.ExitCode}.")
        End Using
    End Sub

    ''' <summary>
    ''' Called on a thread-pool thread for each stderr line. Only lines that carry both a time= and
    ''' an fps= value lead to a progress report; headers and other messages fall through every
    ''' check.
    ''' </summary>
    Private Sub FF_ErrorDataRecieved(ByVal sendingProcess As Object, ByVal outLine As DataReceivedEventArgs)

        If Not String.IsNullOrEmpty(outLine.Data) Then

            '   REGEX PARSER [TIME] Won't Match Every Instance
            '   Updates Are Only Performed If [REGEX PARSER] Returns A True [TIME]

            RX = RX_TIME.Match(outLine.Data)

            If RX.Success Then
                Dim ELAPSED_TIME As TimeSpan = (DateTime.Now - START_TIME)
                ' The regex stops at whole seconds, so "time=00:01:23.45" yields "00:01:23", which
                ' TimeSpan.Parse reads as 83 seconds.
                If Double.TryParse(TimeSpan.Parse(RX.Value.Replace("time=", String.Empty).Trim).TotalSeconds, CURRENT_TIME) Then
                    '   Will Not Execute ETA Update If Parsing Fails
                    If Double.TryParse(((ELAPSED_TIME.TotalSeconds / CURRENT_TIME) * (JOB(ID).Input.Format.Duration - CURRENT_TIME)), Output_Display_ETA) Then
                        ' A negative value arises once the position passes the probed duration.
                        ' The upper bound keeps the display within single-digit hours.
                        If (Output_Display_ETA < 0) Then
                            Output_Display_ETA = 0
                        ElseIf Output_Display_ETA > 35999 Then
                            Output_Display_ETA = 35999
                        End If
                        ' \d+ stops at the decimal point, so "fps= 23.9" matches "fps= 23";
                        ' removing "fps=" and trimming leaves 23.
                        RX = RX_FPS.Match(outLine.Data)
                        If RX.Success Then
                            If Integer.TryParse(RX.Value.Replace("fps=", String.Empty).Trim, Output_Display_FPS) Then
                                '   Calculate Percentage & Convert To Unsigned 16 Type To Minimise Bit Size
                                If Integer.TryParse(Convert.ToUInt16(CURRENT_TIME / JOB(ID).Input.Format.Duration * 100), Output_Display_PROGRESS) Then
                                    '   Integer Range Limit Range Checks Non Bit Related Situations
                                    If (Output_Display_PROGRESS < 0) Then
                                        Output_Display_PROGRESS = 0
                                    ElseIf (Output_Display_PROGRESS > 100) Then
                                        Output_Display_PROGRESS = 100
                                    End If
                                    ' The field is checked, as it is set to Nothing between
                                    ' jobs.
                                    If FF_MPEG IsNot Nothing Then
                                        ' ReportProgress hands the percentage to the UI thread,
                                        ' where ProgressChanged reads the FPS and ETA fields. If
                                        ' more lines arrive first, it shows the latest values.
                                        FF_MPEG.ReportProgress(Output_Display_PROGRESS)
                                    End If

                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. Adding the ETA seconds to an empty Date and formatting it as H:mm:ss
    ''' turns 80 into "0:01:20".
    ''' </summary>
    Private Sub FF_MPEG_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles FF_MPEG.ProgressChanged

        JOB(ID).OUTPUT_UPDATE_FPS.Text = Output_Display_FPS.ToString
        JOB(ID).OUTPUT_UPDATE_ETA.Text = New Date().AddSeconds(Output_Display_ETA).ToString("H:mm:ss")
        JOB(ID).OUTPUT_UPDATE_PROGRESS.Content = String.Format("{0}%", e.ProgressPercentage)

    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork ends, with the error checked before cancellation. Success
    ''' disposes this worker, shows the finished state, drops the completed job's entry from the top
    ''' of the list and starts the next job. Any exception raised here is shown in a dialog and the
    ''' whole batch is reset.
    ''' </summary>
    Private Sub FF_MPEG_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles FF_MPEG.RunWorkerCompleted

        Try
            If (e.Error IsNot Nothing) Then
                DLG.Message_Type = DLG_NOTIFY.MT.WORKER_ERROR
                DLG.NOTIFY_INITIALISE_MESSAGE()
                DLG_POSITION()
                DLG.ShowDialog()
                CLEAR_RESET()
            ElseIf (e.Cancelled) Then
                DLG.Message_Type = DLG_NOTIFY.MT.WORKER_CANCEL
                DLG.NOTIFY_INITIALISE_MESSAGE()
                DLG_POSITION()
                DLG.ShowDialog()
                CLEAR_RESET()
            Else

                ' Cleared so that NEXT starts from a new worker; the stderr handler checks this
                ' field for Nothing before reporting.
                FF_MPEG.Dispose()
                FF_MPEG = Nothing
                ' The last status report can stop short of the end, so the finished state is set
                ' directly.
                JOB(ID).OUTPUT_UPDATE_ETA.Text = "0:00:00"
                JOB(ID).OUTPUT_UPDATE_PROGRESS.Content = "100%"
                System.Windows.Forms.Application.DoEvents()
                System.Threading.Thread.Sleep(100)
                ' Removing index 0 relies on the current job being the top entry, because every
                ' finished or skipped job has been removed the same way.
                DirectCast(Application.Current.MainWindow, MainWindow).LISTBOX_JOBS.Items.RemoveAt(0)
                FF_MPEG_OUTPUT_NEXT()
            End If
        Catch ex As Exception
            DLG.Message_Error_Title = "FF__MPEG__RunWorkerCompleted"
            DLG.Message_Error_Body = "A possible 'Programming Error' occured..." & Environment.NewLine & ex.Message
            DLG.Message_Type = DLG_NOTIFY.MT.TRY_CATCH_ERROR
            DLG.NOTIFY_INITIALISE_MESSAGE()
            DLG_POSITION()
            DLG.ShowDialog()
            CLEAR_RESET()
        End Try
    End Sub

    ''' <summary>
    ''' Centres the dialog over the main window. Example: a window top of 100, window height 600 and
    ''' dialog height 200 give a dialog top of 100 + 300 - 100 = 300.
    ''' </summary>
    Private Sub DLG_POSITION()
        DLG.Top = (Application.Current.MainWindow.Top + (Application.Current.MainWindow.Height / 2) - (DLG.Height / 2))
        DLG.Left = (Application.Current.MainWindow.Left + (Application.Current.MainWindow.Width / 2) - (DLG.Width / 2))
    End Sub

    ''' <summary>
    ''' Ends a batch after completion, error or cancel. It releases the worker, restores the START
    ''' button, empties the job list and queue state, and re-enables the main buttons.
    ''' </summary>
    Private Sub CLEAR_RESET()

        If FF_MPEG Is Nothing = False Then
            FF_MPEG.Dispose()
            FF_MPEG = Nothing
        End If

        DirectCast(Application.Current.MainWindow, MainWindow).BUTTON_START_IMAGE.Source = New BitmapImage(New Uri("/BOX4;component/Resources/main_start.png", UriKind.RelativeOrAbsolute))
        DirectCast(Application.Current.MainWindow, MainWindow).BUTTON_START_TEXT.Text = "START"
        DirectCast(Application.Current.MainWindow, MainWindow).LISTBOX_JOBS.Items.Clear()

        ' ReDim JOB(-1) makes a zero-length array, matching J = -1 for no jobs.
        J = -1
        ReDim JOB(J)
        INPUT_FILE_LIST.Clear()

        MAIN_BUTTONS_ENABLED_NOTIFY()

        '       CLEAR RESET BOX4_MODE
        BOX4_MODE = B4_MODE.NONE

    End Sub

    ''' <summary>
    ''' Advances to the next enabled job after one finishes, using the same skip loop as START. The
    ''' loop can leave ID equal to JOB.Count, which marks the batch as done and leads to the
    ''' completed dialog and reset. Otherwise the same placeholder, timing and worker setup as START
    ''' runs, without re-locking entries or scrolling.
    ''' </summary>
    Public Sub FF_MPEG_OUTPUT_NEXT()

        ' INCREMENT ID [0] [1] [2]...
        ' ID POINTS TO THE INDEX OF THE SELECTED INPUT [JOB]
        '
        ' REMEMBER [J] IS SIGNED INTEGER TO DETECT NO JOBS [-1]


        ID += 1
        For I As Integer = ID To ((JOB.Count - 1))
            If JOB(ID).Job_Enabled Then
                Exit For
            Else
                DirectCast(Application.Current.MainWindow, MainWindow).LISTBOX_JOBS.Items.RemoveAt(0)
                ID += 1
            End If
        Next


        If ID = JOB.Count Then


            DLG.Message_Type = DLG_NOTIFY.MT.WORKER_COMPLETED
            DLG.NOTIFY_INITIALISE_MESSAGE()
            DLG_POSITION()
            DLG.ShowDialog()
            CLEAR_RESET()

        Else

            JOB(ID).OUTPUT_UPDATE_FPS.Text = "-"
            JOB(ID).OUTPUT_UPDATE_ETA.Text = "-"
            JOB(ID).OUTPUT_UPDATE_PROGRESS.Content = "-"
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(100)
            START_TIME = System.DateTime.Now
            JOB(ID).OUTPUT_UPDATE.Visibility = Visibility.Visible
            FF_MPEG = New BackgroundWorker With {
                .WorkerSupportsCancellation = True,
                .WorkerReportsProgress = True
            }
            FF_MPEG.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' The order follows ffmpeg's syntax: every -i input first, then maps and per-stream options,
    ''' and the output path last. CLI_INPUT_PATH_IMPORTED_SUBTITLE must run before CLI_SUBTITLE,
    ''' because it assigns the Imported_Map numbers that CLI_SUBTITLE_TRACK reads. Example start: -y
    ''' -hide_banner -i "in.mkv" -map 0:0 -c:v copy -map 0:1 -c:a:0 aac.
    ''' </summary>
    Private Function FFMPEG_CLI_PARAMETERS() As String
        Return CLI_INPUT_PATH() & CLI_INPUT_PATH_IMPORTED_SUBTITLE() & CLI_VIDEO() & CLI_AUDIO() & CLI_AUDIO_DISPOSITION_RESET() & CLI_AUDIO_DISPOSITION_SET() & CLI_SUBTITLE() & CLI_SUBTITLE_ATTACHMENT() & CLI_SUBTITLE_DISPOSITION_RESET() & CLI_SUBTITLE_DISPOSITION_SET() & CLI_METADATA() & CLI_FASTSTART() & CLI_OUTPUT_PATH()
    End Function

    ' ==================================================
    ' MODULE HELPER FUNCTIONS (CONSTRUCT CLI PARAMETERS)
    ' ==================================================

    Private Function CLI_INPUT_PATH() As String
        ' -y overwrites an existing output file without ffmpeg asking for confirmation, and
        ' -hide_banner drops the version header from stderr.
        Return $"-y -hide_banner -i ""{Path.Combine(JOB(ID).Input.Folder, JOB(ID).Input.File)}"""
    End Function

    ''' <summary>
    ''' Adds one -i for each enabled imported subtitle. Example: with subtitle 0 inside the file and
    ''' subtitles 1 and 2 imported, all enabled, the imported ones become inputs 1 and 2.
    ''' </summary>
    Private Function CLI_INPUT_PATH_IMPORTED_SUBTITLE() As String
        If JOB(ID).Input.Subtitle_Count = 0 Then Return String.Empty
        Dim CLI_INPUT_PATH_IMPORTED_SUBTITLE_RESULT As String = String.Empty
        Map = 1
        For I As Integer = 0 To (JOB(ID).Input.Subtitle_Count - 1)
            If JOB(ID).Input.Subtitle(I).Enabled Then CLI_INPUT_PATH_IMPORTED_SUBTITLE_RESULT &= IMPORT_PATH(I)
        Next
        Return CLI_INPUT_PATH_IMPORTED_SUBTITLE_RESULT
    End Function

    ''' <summary>
    ''' Only imported subtitles take an input number. The number is stored on the subtitle for
    ''' CLI_SUBTITLE_TRACK.
    ''' </summary>
    Private Function IMPORT_PATH(i As Integer) As String
        If JOB(ID).Input.Subtitle(i).Imported = False Then Return String.Empty
        JOB(ID).Input.Subtitle(i).Imported_Map = Map
        Map += 1
        Return $" -i ""{Path.Combine(JOB(ID).Input.Subtitle(i).Imported_Folder, JOB(ID).Input.Subtitle(i).Imported_File)}"""
    End Function

    ''' <summary>
    ''' Maps the selected video stream from input 0 and copies it without re-encoding.
    ''' </summary>
    Private Function CLI_VIDEO() As String
        Dim VIDEO As String = $" -map 0:{JOB(ID).Input.Video.Stream}"
        Return VIDEO & " -c:v copy"
    End Function

    ''' <summary>
    ''' Adds nothing when the input has no audio, and -an when tracks exist but none is enabled.
    ''' Index is the output audio stream number and counts only enabled tracks, so enabled input
    ''' tracks 0 and 2 get options :0 and :1.
    ''' </summary>
    Private Function CLI_AUDIO() As String
        If JOB(ID).Input.Audio_Count = 0 Then Return String.Empty
        If CLI_AUDIO_ENABLED() = False Then Return " -an"
        Dim CLI_AUDIO_RESULT As String = String.Empty
        Dim Index As Integer = 0
        For I As Integer = 0 To (JOB(ID).Input.Audio_Count - 1)
            If JOB(ID).Input.Audio(I).Enabled Then
                CLI_AUDIO_RESULT &= CLI_AUDIO_TRACK(I, Index)
                Index += 1
            End If
        Next
        Return CLI_AUDIO_RESULT
    End Function

    Private Function CLI_AUDIO_ENABLED() As Boolean
        For I As Integer = 0 To (JOB(ID).Input.Audio_Count - 1)
            If JOB(ID).Input.Audio(I).Enabled Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Per-track settings are looked up by input position i in Output.Audio but written with the
    ''' output index.
    ''' </summary>
    Private Function CLI_AUDIO_TRACK(ByVal i As Integer, ByVal Index As Integer) As String
        Dim AUDIO_TRACK As String = $" -map 0:{JOB(ID).Input.Audio(i).Stream}"
        Return AUDIO_TRACK & CLI_AUDIO_CODEC(i, Index) & CLI_AUDIO_CHANNELS(i, Index) & CLI_AUDIO_BITRATE(i, Index) & CLI_AUDIO_FILTER(i, Index)
    End Function

    ''' <summary>
    ''' Any other codec value copies the stream.
    ''' </summary>
    Private Function CLI_AUDIO_CODEC(i As Integer, ByVal Index As Integer) As String
        Select Case JOB(ID).Output.Audio(i).Codec
            Case UC_PROFILES.CODEC.AC3
                Return $" {"-c:a:"}{Index} {"ac3"}"
            Case UC_PROFILES.CODEC.AAC
                Return $" {"-c:a:"}{Index} {"aac"}"
            Case UC_PROFILES.CODEC.MP3
                Return $" {"-c:a:"}{Index} {"libmp3lame"}"
            Case Else
                Return $" {"-c:a:"}{Index} {"copy"}"
        End Select
    End Function

    ''' <summary>
    ''' Any other value adds no -ac option, leaving the channel count to ffmpeg.
    ''' </summary>
    Private Function CLI_AUDIO_CHANNELS(i As Integer, ByVal Index As Integer) As String
        Select Case JOB(ID).Output.Audio(i).Channels
            Case UC_PROFILES.CHANNELS.CH51
                Return $" {"-ac:a:"}{Index} {"6"}"
            Case UC_PROFILES.CHANNELS.CH20
                Return $" {"-ac:a:"}{Index} {"2"}"
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Any other value adds no bitrate option.
    ''' </summary>
    Private Function CLI_AUDIO_BITRATE(i As Integer, ByVal Index As Integer) As String
        Select Case JOB(ID).Output.Audio(i).Bitrate
            Case UC_PROFILES.BITRATE.K640
                Return $" {"-b:a:"}{Index} {"640k"}"
            Case UC_PROFILES.BITRATE.K448
                Return $" {"-b:a:"}{Index} {"448k"}"
            Case UC_PROFILES.BITRATE.K384
                Return $" {"-b:a:"}{Index} {"384k"}"
            Case UC_PROFILES.BITRATE.K320
                Return $" {"-b:a:"}{Index} {"320k"}"
            Case UC_PROFILES.BITRATE.K256
                Return $" {"-b:a:"}{Index} {"256k"}"
            Case UC_PROFILES.BITRATE.K224
                Return $" {"-b:a:"}{Index} {"224k"}"
            Case UC_PROFILES.BITRATE.K192
                Return $" {"-b:a:"}{Index} {"192k"}"
            Case UC_PROFILES.BITRATE.K160
                Return $" {"-b:a:"}{Index} {"160k"}"
            Case UC_PROFILES.BITRATE.K128
                Return $" {"-b:a:"}{Index} {"128k"}"
            Case UC_PROFILES.BITRATE.K096
                Return $" {"-b:a:"}{Index} {"96k"}"
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' loudnorm takes its I, LRA and TP targets from UCS and also sets the output sample rate
    ''' through CLI_AUDIO_HZ. dynaudnorm takes its nine parameters from UCS and leaves the rate
    ''' unchanged. The filter text is quoted as one argument.
    ''' </summary>
    Private Function CLI_AUDIO_FILTER(i As Integer, ByVal Index As Integer) As String
        Select Case JOB(ID).Output.Audio(i).Filter
            Case UC_PROFILES.FILTER.NORMALISE
                Return $" {"-filter:a:"}{Index} ""{"loudnorm"}{"=i=" & UCS.Settings_NORM_I}{":lra=" & UCS.Settings_NORM_LRA}{":tp=" & UCS.Settings_NORM_TP}"" {"-ar:a:"}{Index} {CLI_AUDIO_HZ(i)}"
            Case UC_PROFILES.FILTER.DAN
                Return $" {"-filter:a:"}{Index} ""{"dynaudnorm"}{"=f=" & UCS.Settings_DAN_F}{":g=" & UCS.Settings_DAN_G}{":p=" & UCS.Settings_DAN_P}{":m=" & UCS.Settings_DAN_M}{":r=" & UCS.Settings_DAN_R}{":n=" & UCS.Settings_DAN_N}{":c=" & UCS.Settings_DAN_C}{":b=" & UCS.Settings_DAN_B}{":s=" & UCS.Settings_DAN_S}"""
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Picks a standard rate from the input's reported frequency: 48000 and above gives 48000,
    ''' 44100 to 47999 gives 44100, and anything lower gives 22050. A value that fails to parse
    ''' stays 0 and so gives 22050. Example: 96000 gives 48000, and 32000 gives 22050.
    ''' </summary>
    Private Function CLI_AUDIO_HZ(ByVal i As Integer) As String
        Dim Frequency As String = JOB(ID).Input.Audio(i).Frequency
        Dim Frequency_Hz As Double
        Double.TryParse(Frequency, NumberStyles.Float, CultureInfo.InvariantCulture, Frequency_Hz)
        If (Frequency_Hz > (Integer.Parse("48000") - 1)) Then
            Return "48000"
        ElseIf (Frequency_Hz > (Integer.Parse("44100") - 1)) Then
            Return "44100"
        Else
            Return "22050"
        End If
    End Function

    ''' <summary>
    ''' Clears the dispositions of the track at Audio_Default when its DispositionDefault flag is
    ''' off. Disabled tracks are skipped before Index advances, so Index is the output stream
    ''' number. At most one option is written, and none if that track is disabled. Example: enabled
    ''' tracks 0, 1 and 2, with Audio_Default 1 unflagged, give " -disposition:a:1 0".
    ''' </summary>
    Private Function CLI_AUDIO_DISPOSITION_RESET() As String
        If JOB(ID).Input.Audio_Count = 0 Then Return String.Empty
        If CLI_AUDIO_ENABLED() = False Then Return String.Empty
        Dim DISPOSITION_DEFAULT_RESET As String = String.Empty
        Dim Index As Integer = 0
        For I As Integer = 0 To (JOB(ID).Input.Audio_Count - 1)
            If JOB(ID).Input.Audio(I).Enabled = False Then Continue For
            If I = JOB(ID).Input.Audio_Default Then
                If JOB(ID).Input.Audio(I).DispositionDefault = False Then
                    DISPOSITION_DEFAULT_RESET &= $" {"-disposition:a:"}{Index}{" 0"}"
                    Exit For
                End If
            End If
            Index += 1
        Next
        Return DISPOSITION_DEFAULT_RESET
    End Function

    ''' <summary>
    ''' The first enabled track flagged DispositionDefault, other than the Audio_Default one, is
    ''' marked default; together with the reset, this moves the default flag. Example: Audio_Default
    ''' 0 and track 2 flagged, with tracks 0 to 2 enabled, give " -disposition:a:2 default".
    ''' </summary>
    Private Function CLI_AUDIO_DISPOSITION_SET() As String
        If JOB(ID).Input.Audio_Count = 0 Then Return String.Empty
        If CLI_AUDIO_ENABLED() = False Then Return String.Empty
        Dim DISPOSITION_DEFAULT_SET As String = String.Empty
        Dim Index As Integer = 0
        For I As Integer = 0 To (JOB(ID).Input.Audio_Count - 1)
            If JOB(ID).Input.Audio(I).Enabled = False Then Continue For
            If JOB(ID).Input.Audio(I).DispositionDefault Then
                If I <> JOB(ID).Input.Audio_Default Then
                    DISPOSITION_DEFAULT_SET &= $" {"-disposition:a:"}{Index}{" default"}"
                    Exit For
                End If
            End If
            Index += 1
        Next
        Return DISPOSITION_DEFAULT_SET
    End Function

    ''' <summary>
    ''' Follows the same rules as CLI_AUDIO: nothing without subtitles, -sn when none is enabled,
    ''' otherwise one map per enabled subtitle, with Index counting output subtitle streams.
    ''' </summary>
    Private Function CLI_SUBTITLE() As String
        If JOB(ID).Input.Subtitle_Count = 0 Then Return String.Empty
        If CLI_SUBTITLE_ENABLED() = False Then Return " -sn"
        Dim SUBTITLE As String = String.Empty
        Dim Index As Integer = 0
        For I As Integer = 0 To (JOB(ID).Input.Subtitle_Count - 1)
            If JOB(ID).Input.Subtitle(I).Enabled Then
                SUBTITLE &= CLI_SUBTITLE_TRACK(I, Index)
                Index += 1
            End If
        Next
        Return SUBTITLE
    End Function

    Private Function CLI_SUBTITLE_ENABLED() As Boolean
        For I As Integer = 0 To (JOB(ID).Input.Subtitle_Count - 1)
            If JOB(ID).Input.Subtitle(I).Enabled Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Imported subtitles map from their own input number and also get a language tag, while
    ''' subtitles inside the file map from input 0 with no language option. The trailing space in
    ''' the map text separates it from the codec option, which has no leading space.
    ''' </summary>
    Private Function CLI_SUBTITLE_TRACK(ByVal i As Integer, ByVal Index As Integer) As String
        Select Case JOB(ID).Input.Subtitle(i).Imported
            Case True
                Dim SUBTITLE_TRACK_IMPORTED As String = $" -map {JOB(ID).Input.Subtitle(i).Imported_Map}:{JOB(ID).Input.Subtitle(i).Stream} "
                Return SUBTITLE_TRACK_IMPORTED & CLI_SUBTITLE_CODEC(i, Index) & CLI_SUBTITLE_LANGUAGE(i, Index)
            Case Else
                Dim SUBTITLE_TRACK_MUXED As String = $" -map {"0"}:{JOB(ID).Input.Subtitle(i).Stream} "
                '   RETAIN CLI_SUBTITLE_CODEC IN MUXED CONTEXT
                '   IF SUBTITLE IS ATTACHMENT IT COULD BE BOTH IMPORTED & MUXED TO CONTAINER
                '   THIS COULD AFFECT HOW SUBTITLE_RETAIN / -cv:s:x IS APPLIED
                Return SUBTITLE_TRACK_MUXED & CLI_SUBTITLE_CODEC(i, Index)
        End Select
    End Function

    ''' <summary>
    ''' The BD profile copies subtitles except mov_text and webvtt, which become srt. Every other
    ''' profile copies mov_text and converts any other codec to mov_text.
    ''' </summary>
    Private Function CLI_SUBTITLE_CODEC(i As Integer, ByVal Index As Integer) As String
        Select Case JOB(ID).Job_Profile
            Case UC_PROFILES.PROFILE.BD
                Select Case JOB(ID).Input.Subtitle(i).Codec
                    Case "mov_text", "webvtt"
                        Return $"{"-c:s:"}{Index} {"srt"}"
                    Case Else
                        Return $"{"-c:s:"}{Index} {"copy"}"
                End Select
            Case Else
                Select Case JOB(ID).Input.Subtitle(i).Codec
                    Case "mov_text"
                        Return $"{"-c:s:"}{Index} {"copy"}"
                    Case Else
                        Return $"{"-c:s:"}{Index} {"mov_text"}"
                End Select
        End Select
    End Function

    ''' <summary>
    ''' "und" in any letter case is skipped; any other code is written as the output stream's
    ''' language tag.
    ''' </summary>
    Private Function CLI_SUBTITLE_LANGUAGE(i As Integer, ByVal Index As Integer) As String
        If (JOB(ID).Input.Subtitle(i).Language.ToLower = "und") Then
            Return String.Empty
        Else
            Return $" {"-metadata:s:s:"}{Index} {"language="}{JOB(ID).Input.Subtitle(i).Language}"
        End If
    End Function

    ''' <summary>
    ''' Input attachments are carried over only for non-MP4 profiles when at least one enabled
    ''' subtitle is SSA or ASS. Every attachment stream is mapped once, on the first such subtitle,
    ''' and then the function returns.
    ''' </summary>
    Private Function CLI_SUBTITLE_ATTACHMENT() As String
        If JOB(ID).Input.Attachment_Count = 0 Then Return String.Empty
        If JOB(ID).Input.Subtitle_Count = 0 Then Return String.Empty
        If JOB(ID).Job_Profile = UC_PROFILES.PROFILE.MP4 Then Return String.Empty
        If CLI_SUBTITLE_ENABLED() = False Then Return String.Empty
        For I As Integer = 0 To (JOB(ID).Input.Subtitle_Count - 1)
            If JOB(ID).Input.Subtitle(I).Enabled Then
                Select Case JOB(ID).Input.Subtitle(I).Codec
                    Case "ssa", "ass"
                        Dim FONT_PATH As String = String.Empty
                        For K As Integer = 0 To (JOB(ID).Input.Attachment_Count - 1)
                            FONT_PATH &= " -map 0:" & JOB(ID).Input.Attachment(K).Stream
                        Next
                        Return FONT_PATH
                End Select
            End If
        Next
        Return String.Empty
    End Function

    ''' <summary>
    ''' Runs two independent passes, one for default and one for forced; each restarts Index at 0
    ''' and stops at its first match. Each pass clears the dispositions of the Subtitle_Default or
    ''' Subtitle_Forced track when that track's matching flag is off.
    ''' </summary>
    Private Function CLI_SUBTITLE_DISPOSITION_RESET() As String
        If JOB(ID).Input.Subtitle_Count = 0 Then Return String.Empty
        If CLI_SUBTITLE_ENABLED() = False Then Return String.Empty
        Dim DISPOSITION_DEFAULT_RESET As String = String.Empty
        Dim Index As Integer = 0
        '   SET DEFAULT
        For I As Integer = 0 To (JOB(ID).Input.Subtitle_Count - 1)
            If JOB(ID).Input.Subtitle(I).Enabled Then
                If I = JOB(ID).Input.Subtitle_Default AndAlso JOB(ID).Input.Subtitle(I).DispositionDefault = False Then
                    DISPOSITION_DEFAULT_RESET &= $" {"-disposition:s:"}{Index}{" 0"}"
                    Exit For
                End If
                Index += 1
            End If
        Next
        '   SET FORCED
        Index = 0
        For I As Integer = 0 To (JOB(ID).Input.Subtitle_Count - 1)
            If JOB(ID).Input.Subtitle(I).Enabled Then
                If I = JOB(ID).Input.Subtitle_Forced AndAlso JOB(ID).Input.Subtitle(I).DispositionForced = False Then
                    DISPOSITION_DEFAULT_RESET &= $" {"-disposition:s:"}{Index}{" 0"}"
                    Exit For
                End If
                Index += 1
            End If
        Next

        Return DISPOSITION_DEFAULT_RESET
    End Function


    ''' <summary>
    ''' Mirrors the reset. The first enabled subtitle flagged default, other than Subtitle_Default,
    ''' gets "default", and the first flagged forced, other than Subtitle_Forced, gets "forced".
    ''' Example: subtitles 0 and 2 enabled, 1 disabled, subtitle 2 flagged forced and
    ''' Subtitle_Forced 0 give " -disposition:s:1 forced".
    ''' </summary>
    Private Function CLI_SUBTITLE_DISPOSITION_SET() As String
        If JOB(ID).Input.Subtitle_Count = 0 Then Return String.Empty
        If CLI_SUBTITLE_ENABLED() = False Then Return String.Empty
        Dim DISPOSITION_DEFAULT_SET As String = String.Empty
        Dim Index As Integer = 0
        '   SET DEFAULT
        For I As Integer = 0 To (JOB(ID).Input.Subtitle_Count - 1)
            If JOB(ID).Input.Subtitle(I).Enabled Then
                If JOB(ID).Input.Subtitle(I).DispositionDefault AndAlso I <> JOB(ID).Input.Subtitle_Default Then
                    DISPOSITION_DEFAULT_SET &= $" {"-disposition:s:"}{Index}{" default"}"
                    Exit For
                End If
                Index += 1
            End If
        Next
        '   SET FORCED
        Index = 0
        For I As Integer = 0 To (JOB(ID).Input.Subtitle_Count - 1)
            If JOB(ID).Input.Subtitle(I).Enabled Then
                If JOB(ID).Input.Subtitle(I).DispositionForced AndAlso I <> JOB(ID).Input.Subtitle_Forced Then
                    DISPOSITION_DEFAULT_SET &= $" {"-disposition:s:"}{Index}{" forced"}"
                    Exit For
                End If
                Index += 1
            End If
        Next
        Return DISPOSITION_DEFAULT_SET
    End Function

    ''' <summary>
    ''' MP4 output always drops chapters with -map_chapters -1. For any profile, a title is written
    ''' only when it differs from Title_Original, quoted and escaped.
    ''' </summary>
    Private Function CLI_METADATA() As String
        Select Case JOB(ID).Job_Profile
            Case UC_PROFILES.PROFILE.MP4
                '   MP4 Doesnt Like All MKV Metadata
                If JOB(ID).Input.Format.Title = JOB(ID).Input.Format.Title_Original Then
                    Return " -map_chapters -1"
                Else
                    Return " -metadata title=" & Chr(34) & CLI_ESCAPE_QUOTES(JOB(ID).Input.Format.Title) & Chr(34) & " -map_chapters -1"
                End If
            Case Else
                If JOB(ID).Input.Format.Title = JOB(ID).Input.Format.Title_Original Then
                    Return String.Empty
                Else
                    Return " -metadata title=" & Chr(34) & CLI_ESCAPE_QUOTES(JOB(ID).Input.Format.Title) & Chr(34)
                End If
        End Select
    End Function

    ''' <summary>
    ''' Follows the Windows command-line rule that backslashes are literal unless they come before a
    ''' quote. Each quote gets a backslash and the backslashes before it are doubled, and trailing
    ''' backslashes are doubled so the caller's closing quote stays a delimiter. Example: a"b
    ''' becomes a\"b, a\"b becomes a\\\"b, and ab\ becomes ab\\.
    ''' </summary>
    Private Function CLI_ESCAPE_QUOTES(ByVal Value As String) As String
        If String.IsNullOrEmpty(Value) Then Return Value
        Dim Escaped As String = Regex.Replace(Value, "(\\*)""", "$1$1\""")
        Return Regex.Replace(Escaped, "(\\+)$", "$1$1")
    End Function

    ''' <summary>
    ''' Written only for MP4 jobs with Mp4_Moov set; ffmpeg then moves the file index to the start
    ''' once writing finishes.
    ''' </summary>
    Private Function CLI_FASTSTART() As String
        If JOB(ID).Job_Profile <> UC_PROFILES.PROFILE.MP4 Then Return String.Empty
        If JOB(ID).Output.Mp4_Moov = False Then Return String.Empty
        Return " -movflags faststart"
    End Function

    ''' <summary>
    ''' The output path is wrapped in quotes, and the Output folder and file are joined with
    ''' Path.Combine.
    ''' </summary>
    Private Function CLI_OUTPUT_PATH() As String
        Return $" ""{Path.Combine(JOB(ID).Output.Folder, JOB(ID).Output.File)}"""
    End Function

End Module
