Imports System.ComponentModel
Imports System.Diagnostics
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Windows
Imports System.Windows.Media.Imaging

Module FF_3_OUTPUT
    ''' <summary>
    ''' Index into JOB of the job being encoded. The reading thread and the UI both use it.
    ''' </summary>
    Public OutputID As Integer
    ''' <summary>
    ''' A new worker is created for every job. Because the field is WithEvents, the Handles clauses
    ''' reattach to each new instance when it is assigned.
    ''' </summary>
    Public WithEvents FF_OUTPUT As BackgroundWorker
    ''' <summary>
    ''' Only the whole-number part is matched, so "fps= 23.5" reads as 23.
    ''' </summary>
    Private RX_FPS As New Text.RegularExpressions.Regex("fps=\s*\d+") '...get frames-per-second value.
    ''' <summary>
    ''' Fractional seconds are not matched. "time=00:01:05.32" gives "time=00:01:05", which is 65 s.
    ''' </summary>
    Private RX_TIME As New Text.RegularExpressions.Regex("time=\d{1,2}\:\d{1,2}\:\d{1,2}") '...get video-length value.
    ''' <summary>
    ''' This field is shared and written from the thread that reads ffmpeg output.
    ''' </summary>
    Private RX As Match 'regex match information
    Private Progress_Start_Time As DateTime 'remember when ETA calc is started
    Private Progress_Current_Time As Double 'current timestamp in seconds
    Private Progress_ETA As Double 'time-to-go in seconds
    Private Progress_FPS As Integer 'current framerate-processed in frames-per-second
    Private Progress_Percentage As Integer 'current progress in percent



    '----------------------------------------------------------------------Start
    Public Sub Output_Start()
        '...disable listbox checkboxes during processing!
        For i = 0 To JOB.Count - 1
            ' This stops checkbox changes during the run. The list is cleared when the queue ends.
            JOB(i).IsEnabled = False
        Next i

        '...set id for first/next visible job inside listbox!
        OutputID = 0
        For i = OutputID To JOB.Count - 1
            ' OutputID advances together with i, so it indexes the same job as i.
            If JOB(OutputID).Enabled Then
                Exit For
            Else
                ' Finished and skipped jobs are always removed from the top of the list, so the
                ' current job stays at item 0.
                CType(Application.Current.MainWindow, MainWindow).LISTBOX_JOBS.Items.RemoveAt(0)
                OutputID += 1
            End If
        Next i

        '...fill-up interface information impool.
        JOB(OutputID).OUTPUT_UPDATE_FPS.Text = "-"
        JOB(OutputID).OUTPUT_UPDATE_ETA.Text = "-"
        JOB(OutputID).OUTPUT_UPDATE_PROGRESS.Content = "-"
        CType(Application.Current.MainWindow, MainWindow).LISTBOX_JOBS.ScrollIntoView(JOB(OutputID))

        '...reset progress info and display visbility!
        Progress_Start_Time = Date.Now
        Progress_Current_Time = 0
        Progress_ETA = 0
        Progress_FPS = 0
        Progress_Percentage = 0
        JOB(OutputID).OUTPUT_UPDATE.Visibility = Visibility.Visible

        '...start background ffmpeg worker!
        FF_OUTPUT = New BackgroundWorker With {.WorkerSupportsCancellation = True, .WorkerReportsProgress = True}
        ' RunWorkerAsync runs DoWork on a background thread, and the UI keeps responding.
        FF_OUTPUT.RunWorkerAsync()
        ' This is not awaited. The Stop button is switched on about a second after the worker
        ' starts.
        DelayAsync()
    End Sub

    Private Sub FF_OUTPUT_DoWork(sender As Object, e As DoWorkEventArgs) Handles FF_OUTPUT.DoWork
        ' Using disposes the process object when DoWork ends, whether it finished or was killed.
        Using FF As Process = New Process
            '...basic ffmpeg shell execution information impool.
            FF.StartInfo.WorkingDirectory = My.Application.Info.DirectoryPath
            ' The converter is expected in the "bin" folder under the application directory.
            FF.StartInfo.FileName = "bin" & Path.DirectorySeparatorChar & "ffmpeg.exe"
            ' Arguments are built left to right, so FF_Imported runs before FF_Subtitle. It
            ' assigns each imported subtitle's ImportedMap, which FF_Subtitle then reads. Keep
            ' this order. Input 0 is always the main file, and imported subtitles follow as inputs
            ' 1, 2 and so on.
            FF.StartInfo.Arguments = String.Format("-y -hide_banner -i ""{0}"" {1}{2}{3}{4}{5} ""{6}""", Path.Combine(JOB(OutputID).Input.Folder, JOB(OutputID).Input.File), FF_Imported(), FF_Video(), FF_Audio(), FF_Subtitle(), FF_Metadata(), Path.Combine(JOB(OutputID).Output.Folder, JOB(OutputID).Output.File))
            FF.StartInfo.UseShellExecute = False
            FF.StartInfo.CreateNoWindow = True
            ' ffmpeg writes its progress lines to stderr, so only stderr is redirected. Stdin is
            ' left alone on purpose, as noted below.
            FF.StartInfo.RedirectStandardError = True
            FF.StartInfo.StandardErrorEncoding = System.Text.Encoding.UTF8

            '...create an eventhandler to fill information and start ffmpeg process.
            AddHandler FF.ErrorDataReceived, AddressOf FF_ErrorDataRecieved
            FF.Start()
            ' The priority can only be set once the process is running, so this comes after Start.
            FF.PriorityClass = ProcessPriorityClass.Normal
            ' Asynchronous reading starts only after the handler is attached and the process has
            ' started. Otherwise early lines would have no handler.
            FF.BeginErrorReadLine()

            '...FFMPEG can be stopped by input inside the terminal when ProcessPriorityClass.AboveNormal, therefore do not set stdinput...

            '...wait until the task is completed or if we choose to cancel the task.
            Do Until FF.HasExited
                ' Cancellation is checked every 250 ms, so Stop takes up to that long to kill
                ' ffmpeg.
                System.Threading.Thread.Sleep(250)
                If FF_OUTPUT.IsBusy And FF_OUTPUT.CancellationPending And Not e.Cancel Then
                    ' The kill ends the loop on its next check. e.Cancel makes RunWorkerCompleted
                    ' see Cancelled and reset the queue instead of moving to the next job, and
                    ' keeps a second Kill off a process that is still terminating, which throws.
                    If Not FF.HasExited Then FF.Kill()
                    e.Cancel = True
                End If
            Loop
            ' Waits for ffmpeg's last stderr lines, so none reaches ReportProgress after DoWork.
            FF.WaitForExit()
            ' A conversion that ffmpeg failed ends as an error, not as a finished job.
            If Not e.Cancel And FF.ExitCode <> 0 Then Throw New Exception($"ffmpeg exited with code {FF.ExitCode}.")

            '...removes the eventhandler.
            RemoveHandler FF.ErrorDataReceived, AddressOf FF_ErrorDataRecieved
        End Using
    End Sub

    ''' <summary>
    ''' This runs on a background thread as ffmpeg writes each stderr line. It only updates module
    ''' fields and passes the percent through ReportProgress, which delivers it to ProgressChanged
    ''' on the thread that created the worker.
    ''' </summary>
    Private Sub FF_ErrorDataRecieved(ByVal sendingProcess As Object, ByVal outLine As DataReceivedEventArgs)
        '...do we need to check for specific information?
        If Not String.IsNullOrEmpty(outLine.Data) Then
            '...collect current timestamp of the encoding progress.
            RX = RX_TIME.Match(outLine.Data)
            If RX.Success Then
                ' "00:01:05" parses to 65 s. Lines without a time stamp are skipped, so the
                ' progress values stay unchanged.
                If (Double.TryParse(TimeSpan.Parse(RX.Value.Replace("time=", String.Empty).Trim()).TotalSeconds, Progress_Current_Time)) Then
                    '...collect frames-per-second information.
                    RX = RX_FPS.Match(outLine.Data)
                    If (RX.Success) Then
                        If Integer.TryParse(RX.Value.Replace("fps=", String.Empty).Trim(), Progress_FPS) Then
                            '...calculate current progress time and percent inside background task and report back when changed.
                            Dim progress_up_time = (DateTime.Now - Progress_Start_Time)
                            ' ETA is elapsed time divided by encoded media time, times the media
                            ' time left. For example, 60 s elapsed with 120 s encoded of 3600
                            ' gives 60 / 120 * 3480 = 1740 s.
                            Progress_ETA = (progress_up_time.TotalSeconds / Progress_Current_Time) * (JOB(OutputID).InputFormat.Duration - Progress_Current_Time)
                            ' The first line has time=00:00:00.00, which makes the ETA infinite:
                            ' kept within 0..35999 s so the H:mm:ss display never exceeds 9:59:59.
                            Progress_ETA = Math.Min(Math.Max(Progress_ETA, 0), 35999)
                            ' Assigning to an Integer rounds rather than truncates. For example,
                            ' 120 / 3600 * 100 = 3.33 becomes 3.
                            Progress_Percentage = Progress_Current_Time / JOB(OutputID).InputFormat.Duration * 100
                            ' The value is kept within 0–100, so the percent label and the bar
                            ' width stay in range.
                            Progress_Percentage = CheckLimits(Progress_Percentage, 0, 100)
                            ' The worker field is replaced or disposed between jobs, so it is
                            ' checked before reporting.
                            If FF_OUTPUT IsNot Nothing Then FF_OUTPUT.ReportProgress(Progress_Percentage)
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clamps to Min..Max. For example, 105 becomes 100, -3 becomes 0, and 57 stays 57.
    ''' </summary>
    Private Function CheckLimits(Value As Integer, Min As Integer, Max As Integer) As Integer
        If Not Value < Min Then
            Return If(Value > Max, Max, Value)
        End If
        Return Min
    End Function

    Private Sub FF_OUTPUT_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles FF_OUTPUT.ProgressChanged
        '...get remaining progress information and report back to listbox interface.
        JOB(OutputID).OUTPUT_UPDATE_ETA.Text = New Date().AddSeconds(Progress_ETA).ToString("H:mm:ss")
        JOB(OutputID).OUTPUT_UPDATE_FPS.Text = Progress_FPS.ToString
        JOB(OutputID).OUTPUT_UPDATE_PROGRESS.Content = String.Format("{0}%", e.ProgressPercentage)
        ' Bar width is the panel width scaled by percent. For example, a 300-wide panel at 40%
        ' gives 120.
        JOB(OutputID).OUTPUT_UPDATE_PROGRESS_LINE.Width = JOB(OutputID).OUTPUT_UPDATE_PANEL.Width / 100 * e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' This runs on the UI thread after DoWork returns.
    ''' </summary>
    Private Sub FF_OUTPUT_RunWorkerCompleted(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs) Handles FF_OUTPUT.RunWorkerCompleted
        Try
            '...get worker completed information, determine success/error/cancelled behaviour.
            If Check_Worker(e) Then
                '...error/cancelled FF-encoding invoke!
                CType(Application.Current.MainWindow, MainWindow).BUTTON_START_IMAGE.Source = New BitmapImage(New Uri("/BOX4;component/Resources/main_start.png", UriKind.RelativeOrAbsolute))
                CType(Application.Current.MainWindow, MainWindow).BUTTON_START_TEXT.Text = "START"
                CType(Application.Current.MainWindow, MainWindow).LISTBOX_JOBS.Items.Clear()
                ' ReDim with -1 leaves JOB as an empty array, which together with J = -1 clears
                ' the queue.
                J = -1
                ReDim JOB(J)
                InputFileList.Clear()
                '...set global box4 mode!
                BOX4_MODE = B4_MODE.NONE
                '...invoke GC!
                If FF_OUTPUT IsNot Nothing Then FF_OUTPUT.Dispose()
                ' This leaves before the success path, so no further job is started.
                Exit Sub
            End If

            '...invoke GC!
            If FF_OUTPUT IsNot Nothing Then FF_OUTPUT.Dispose()

            '...success FF-encoding invoke!
            JOB(OutputID).OUTPUT_UPDATE_ETA.Text = "0:00:00"
            JOB(OutputID).OUTPUT_UPDATE_PROGRESS.Content = "100%"
            CType(Application.Current.MainWindow, MainWindow).LISTBOX_JOBS.Items.RemoveAt(0)
            ' On success, the finished job is removed from the top and the next enabled job is
            ' started.
            Output_Next()
        Catch ex As Exception
            '...critical error!
            Dim MessageWindow As New _Message With {.Owner = Application.Current.MainWindow, .Opacity = 0}
            MessageWindow.MessageProgrammingError(ex.Message)
            MessageWindow.ShowDialog()
            '...reset gui and global parameters!
            CType(Application.Current.MainWindow, MainWindow).BUTTON_START_IMAGE.Source = New BitmapImage(New Uri("/BOX4;component/Resources/main_start.png", UriKind.RelativeOrAbsolute))
            CType(Application.Current.MainWindow, MainWindow).BUTTON_START_TEXT.Text = "START"
            CType(Application.Current.MainWindow, MainWindow).LISTBOX_JOBS.Items.Clear()
            J = -1
            ReDim JOB(J)
            InputFileList.Clear()
            '...set global box4 mode!
            BOX4_MODE = B4_MODE.NONE
            '...invoke GC!
            If FF_OUTPUT IsNot Nothing Then FF_OUTPUT.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' An error is checked before a cancel. True means the queue must stop; False means move on.
    ''' </summary>
    Private Function Check_Worker(e As ComponentModel.RunWorkerCompletedEventArgs) As Boolean
        '...check FF-background-worker complete state.
        If e.Error IsNot Nothing Then
            Dim MessageWindow As New _Message With {.Owner = Application.Current.MainWindow, .Opacity = 0}
            MessageWindow.MessageWorkerError(e.Error.Message)
            MessageWindow.ShowDialog()
            Return True '...background worker encountered error during execution.
        ElseIf e.Cancelled Then
            Dim MessageWindow As New _Message With {.Owner = Application.Current.MainWindow, .Opacity = 0}
            MessageWindow.MessageWorkerCancelled()
            MessageWindow.ShowDialog()
            Return True '...background worker was manually cancelled.
        Else
            Return False '...background worker completed successful.
        End If
    End Function

    ''' <summary>
    ''' Skips disabled jobs, removing each from the top of the list, until an enabled one or the end
    ''' is reached.
    ''' </summary>
    Private Sub Output_Next()
        '...next job...
        OutputID += 1

        '...set id for first/next visible job inside listbox!
        For i = OutputID To JOB.Count - 1
            If JOB(OutputID).Enabled Then
                Exit For
            Else
                CType(Application.Current.MainWindow, MainWindow).LISTBOX_JOBS.Items.RemoveAt(0)
                OutputID += 1
            End If
        Next i

        '...check if we have reached the end of our workload.
        If OutputID = JOB.Count Then
            '...success work completed!
            Dim MessageWindow As New _Message With {.Owner = Application.Current.MainWindow, .Opacity = 0}
            ' OutputID equal to JOB.Count means every job has been processed or skipped.
            MessageWindow.MessageWorkerCompleted()
            MessageWindow.ShowDialog()
            '...reset gui and global parameters!
            CType(Application.Current.MainWindow, MainWindow).BUTTON_START_IMAGE.Source = New BitmapImage(New Uri("/BOX4;component/Resources/main_start.png", UriKind.RelativeOrAbsolute))
            CType(Application.Current.MainWindow, MainWindow).BUTTON_START_TEXT.Text = "START"
            CType(Application.Current.MainWindow, MainWindow).LISTBOX_JOBS.Items.Clear()
            J = -1
            ReDim JOB(J)
            InputFileList.Clear()
            '...set global box4 mode!
            BOX4_MODE = B4_MODE.NONE
            ' No new worker is started once the queue is done.
            Exit Sub
        End If

        '...prepare next job-listbox gui interface...
        JOB(OutputID).OUTPUT_UPDATE_FPS.Text = "-"
        JOB(OutputID).OUTPUT_UPDATE_ETA.Text = "-"
        JOB(OutputID).OUTPUT_UPDATE_PROGRESS.Content = "-"
        CType(Application.Current.MainWindow, MainWindow).LISTBOX_JOBS.ScrollIntoView(JOB(OutputID))

        '...reset progress info and display visbility!
        Progress_Start_Time = Date.Now
        Progress_Current_Time = 0
        Progress_ETA = 0
        Progress_FPS = 0
        Progress_Percentage = 0
        JOB(OutputID).OUTPUT_UPDATE.Visibility = Visibility.Visible

        '...restart background ffmpeg worker!
        FF_OUTPUT = New BackgroundWorker With {.WorkerSupportsCancellation = True, .WorkerReportsProgress = True}
        ' This mirrors Output_Start, except that the Stop button is already shown.
        FF_OUTPUT.RunWorkerAsync()
    End Sub

    '----------------------------------------------------------------------Import
    Private Function FF_Imported() As String
        '*** INFO: if imported subtitles must be included into output container, add it as input file/parameter list.
        If JOB(OutputID).TrackSubtitle.Count = 0 Then Return String.Empty 'no imported subtitles at all.
        ' Imported files are only added as inputs when at least one subtitle track is enabled.
        If Not SubtitleIsEnabled(OutputID) Then Return String.Empty 'no enabled imported subtitles.
        Dim SBS As String = String.Empty
        ' Numbering starts at 1 because input 0 is the main file. For example, two enabled
        ' imported subtitles give " -i a -i b" and get ImportedMap 1 and 2.
        Dim MapItemID As Integer = 1
        For Each SUBtrack As _Subtitle In JOB(OutputID).TrackSubtitle
            If SUBtrack.Input.Enabled AndAlso SUBtrack.Input.Imported Then
                '...add current imported subtitle path to file/parameter-list.
                SBS += String.Format(" -i ""{0}""", SUBtrack.Input.ImportedPath)
                SUBtrack.Input.ImportedMap = MapItemID
                MapItemID += 1
            End If
        Next SUBtrack
        Return SBS
    End Function

    '----------------------------------------------------------------------Video
    Private Function FF_Video() As String
        '*** INFO: copy video stream without any modifications.
        Return String.Format(" -map 0:{0} {1}", JOB(OutputID).TrackVideo.Stream, "-c:v copy")
    End Function

    '----------------------------------------------------------------------Audio
    Private Function FF_Audio() As String
        '*** INFO: for every audiostream from the input container, change codec, bitrate and channel parameters according to selection.
        If JOB(OutputID).TrackAudio.Count = 0 Then Return String.Empty 'no input audio at all.
        ' With tracks present but none enabled, audio is turned off explicitly.
        If Not AudioIsEnabled(OutputID) Then Return " -an" 'no enabled audio tracks found...do not set any audio streams.
        Dim ABS As String = String.Empty
        ' StreamID counts output audio streams, and only enabled tracks raise it. So "-c:a:N"
        ' means the Nth mapped audio stream, not the input stream number. For example, enabled
        ' input streams 1 and 3 become a:0 and a:1.
        Dim StreamID As Integer = 0
        For Each AUDtrack As _Audio In JOB(OutputID).TrackAudio
            If AUDtrack.Input.Enabled Then
                '...1. add audio stream as input file/parameter-lis.)
                ABS += String.Format(" -map {0}:{1}", "0", AUDtrack.Input.Stream)
                '1-----------------------------------------------------------------------------------------------------------------------CODEC
                Select Case AUDtrack.Output.Codec
                    Case UC_PROFILES.CODEC.AC3
                        ABS += String.Format(" {0}{1} {2}", "-c:a:", StreamID, "ac3")
                    Case UC_PROFILES.CODEC.AAC
                        ABS += String.Format(" {0}{1} {2}", "-c:a:", StreamID, "aac")
                    Case UC_PROFILES.CODEC.MP3
                        ABS += String.Format(" {0}{1} {2}", "-c:a:", StreamID, "libmp3lame")
                    Case Else
                        ' Any other codec choice copies the stream. Channel and bitrate options
                        ' may still be added below.
                        ABS += String.Format(" {0}{1} {2}", "-c:a:", StreamID, "copy")
                End Select
                '2----------------------------------------------------------------------------------------------------------------------CHANNELS
                Select Case AUDtrack.Output.Channels
                    Case UC_PROFILES.CHANNELS.CH51 : ABS += String.Format(" {0}{1} {2}", "-ac:a:", StreamID, "6")
                    Case UC_PROFILES.CHANNELS.CH20 : ABS += String.Format(" {0}{1} {2}", "-ac:a:", StreamID, "2")
                    Case Else : ABS += String.Empty
                End Select
                '3----------------------------------------------------------------------------------------------------------------------BITRATE
                Select Case AUDtrack.Output.Bitrate
                    Case UC_PROFILES.BITRATE.K640 : ABS += String.Format(" {0}{1} {2}", "-b:a:", StreamID, "640k")
                    Case UC_PROFILES.BITRATE.K448 : ABS += String.Format(" {0}{1} {2}", "-b:a:", StreamID, "448k")
                    Case UC_PROFILES.BITRATE.K384 : ABS += String.Format(" {0}{1} {2}", "-b:a:", StreamID, "384k")
                    Case UC_PROFILES.BITRATE.K320 : ABS += String.Format(" {0}{1} {2}", "-b:a:", StreamID, "320k")
                    Case UC_PROFILES.BITRATE.K256 : ABS += String.Format(" {0}{1} {2}", "-b:a:", StreamID, "256k")
                    Case UC_PROFILES.BITRATE.K224 : ABS += String.Format(" {0}{1} {2}", "-b:a:", StreamID, "224k")
                    Case UC_PROFILES.BITRATE.K192 : ABS += String.Format(" {0}{1} {2}", "-b:a:", StreamID, "192k")
                    Case UC_PROFILES.BITRATE.K160 : ABS += String.Format(" {0}{1} {2}", "-b:a:", StreamID, "160k")
                    Case UC_PROFILES.BITRATE.K128 : ABS += String.Format(" {0}{1} {2}", "-b:a:", StreamID, "128k")
                    Case UC_PROFILES.BITRATE.K096 : ABS += String.Format(" {0}{1} {2}", "-b:a:", StreamID, "96k")
                    Case Else : ABS += String.Empty
                End Select
                '4------------------------------------------------------------------------------------------------------------------FILTER
                Select Case AUDtrack.Output.Filter
                    '*** INFO: filter must always be specified with the input audio sample-rate, due to a bug inside ffmpeg applying filter and samplerate in same statement.
                    Case UC_PROFILES.FILTER.NORMALISE : ABS += String.Format(" {0}{1} ""{2}{3}{4}{5}"" {6}{7} {8}", "-filter:a:", StreamID, "loudnorm", "=i=" & UCS.Settings_NORM_I, ":lra=" & UCS.Settings_NORM_LRA, ":tp=" & UCS.Settings_NORM_TP, "-ar:a:", StreamID, AUDtrack.Input.Frequency)
                    ' The dynaudnorm options are built from the settings values in f, g, p, m, r,
                    ' n, c, b, s order.
                    Case UC_PROFILES.FILTER.DAN : ABS += String.Format(" {0}{1} ""{2}{3}{4}{5}{6}{7}{8}{9}{10}{11}""", "-filter:a:", StreamID, "dynaudnorm", "=f=" & UCS.Settings_DAN_F, ":g=" & UCS.Settings_DAN_G, ":p=" & UCS.Settings_DAN_P, ":m=" & UCS.Settings_DAN_M, ":r=" & UCS.Settings_DAN_R, ":n=" & UCS.Settings_DAN_N, ":c=" & UCS.Settings_DAN_C, ":b=" & UCS.Settings_DAN_B, ":s=" & UCS.Settings_DAN_S)
                    Case Else : ABS += String.Empty
                End Select
                '...increment audiostream id.
                StreamID += 1
            End If
        Next AUDtrack
        '*** INFO: audio-disposition can be set even when audio codec copy.
        Return ABS + FF_Audio_Disposition()
    End Function

    Private Function FF_Audio_Disposition() As String
        '*** INFO: if audio disposition flag has been changed, repair this flag, or no enabled track will have any flag at all.
        Dim ABD As String = String.Empty

        '...set disposition negative default flag on previously default audio track (only if this track is not default again).
        Dim STM As Integer = 0
        For Each AUDtrack As _Audio In JOB(OutputID).TrackAudio
            If AUDtrack.Input.Enabled Then
                If AUDtrack.Input.DispositionDefaultOriginal And Not AUDtrack.Input.DispositionDefault Then
                    ABD += String.Format(" -disposition:a:{0}{1}", STM, " 0")
                    Exit For
                Else
                    STM += 1
                End If
            End If
        Next AUDtrack

        '...set disposition default-flag onto (previously) non-default audio track (only if this track has not been already set as default).
        STM = 0
        For Each AUDtrack As _Audio In JOB(OutputID).TrackAudio
            If AUDtrack.Input.Enabled Then
                If AUDtrack.Input.DispositionDefault And Not AUDtrack.Input.DispositionDefaultOriginal Then
                    ABD += String.Format(" -disposition:a:{0}{1}", STM, " default")
                    Exit For
                Else
                    STM += 1
                End If
            End If
        Next AUDtrack

        '...return disposition information.
        Return ABD
    End Function

    '----------------------------------------------------------------------subtitle
    Private Function FF_Subtitle() As String
        '*** INFO: special output handling for subtitle x264 codec information.
        If JOB(OutputID).TrackSubtitle.Count = 0 Then Return String.Empty 'no input subtitles at all.
        ' With tracks present but none enabled, subtitles are turned off explicitly.
        If Not SubtitleIsEnabled(OutputID) Then Return " -sn" 'no enabled subtitle tracks found...do not set any subtitle streams.
        Dim SBS As String = String.Empty
        ' StreamID counts output subtitle streams, only enabled ones, so "-c:s:N" and
        ' "-metadata:s:s:N" refer to the same output stream.
        Dim StreamID As Integer = 0
        For Each SUBtrack As _Subtitle In JOB(OutputID).TrackSubtitle
            If SUBtrack.Input.Enabled Then
                '...add subtitle stream as input file/parameter-list-item.
                Select Case SUBtrack.Input.Imported
                    ' Imported tracks are read from their own input index, set in FF_Imported. All
                    ' other tracks come from input 0.
                    Case True : SBS += String.Format(" -map {0}:{1}", SUBtrack.Input.ImportedMap, SUBtrack.Input.Stream)
                    Case Else : SBS += String.Format(" -map {0}:{1}", "0", SUBtrack.Input.Stream)
                End Select
                '...for mp4/m4v, scale all subtitles to mov_text, for mkv, MAKE SURE that we copy a input subtitle if this codec is ass!
                Select Case JOB(OutputID).Profile
                    Case UC_PROFILES.PROFILE.MKV '...MKV mode.
                        Select Case SUBtrack.Input.Codec
                            '...if codec is movtext, convert to srt, else copy for generic codec stream (even optional tracks).
                            Case "mov_text", "webvtt" : SBS += String.Format(" {0}{1} {2}", "-c:s:", StreamID, "srt")
                            Case Else : SBS += String.Format(" {0}{1} {2}", "-c:s:", StreamID, "copy")
                        End Select
                    Case Else '...MP4/M4V mode.
                        Select Case SUBtrack.Input.Codec
                            '...if codec is mov_text, copy is used, else convert to mov_text.
                            Case "mov_text" : SBS += String.Format(" {0}{1} {2}", "-c:s:", StreamID, "copy")
                            Case Else : SBS += String.Format(" {0}{1} {2}", "-c:s:", StreamID, "mov_text")
                        End Select
                End Select
                '...add subtitle language metadata.
                SBS += String.Format(" {0}{1} {2}{3}", "-metadata:s:s:", StreamID, "language=", SUBtrack.Input.Language)
                '...increment subtitlestream id.
                StreamID += 1
            End If
        Next SUBtrack
        Return SBS + FF_Subtitle_Disposition()
    End Function

    Private Function FF_Subtitle_Disposition() As String
        '*** INFO: if subtitle disposition flag has been changed, repair this flag, or no enabled track will have any forced/default flag at all.
        Dim SBD As String = String.Empty

        '...set 'default' flag-negative from previously default (only if this track is not default again).
        Dim STM As Integer = 0
        For Each SUBtrack As _Subtitle In JOB(OutputID).TrackSubtitle
            If SUBtrack.Input.Enabled Then
                If SUBtrack.Input.DispositionDefaultOriginal And Not SUBtrack.Input.DispositionDefault Then
                    SBD += String.Format(" -disposition:s:{0}{1}", STM, " 0")
                    Exit For
                Else
                    STM += 1
                End If
            End If
        Next SUBtrack

        '...set 'forced' flag-negative from previously forced (only if this track is not forced again).
        STM = 0
        For Each SUBtrack As _Subtitle In JOB(OutputID).TrackSubtitle
            If SUBtrack.Input.Enabled Then
                If SUBtrack.Input.DispositionForcedOriginal And Not SUBtrack.Input.DispositionForced Then
                    SBD += String.Format(" -disposition:s:{0}{1}", STM, " 0")
                    Exit For
                Else
                    STM += 1
                End If
            End If
        Next SUBtrack

        '...set 'default' flag-positive from previously negative-default (only if this track is not default again).
        STM = 0
        For Each SUBtrack As _Subtitle In JOB(OutputID).TrackSubtitle
            If SUBtrack.Input.Enabled Then
                If SUBtrack.Input.DispositionDefault And Not SUBtrack.Input.DispositionDefaultOriginal Then
                    SBD += String.Format(" -disposition:s:{0}{1}", STM, " default")
                    Exit For
                Else
                    STM += 1
                End If
            End If
        Next SUBtrack

        '...set 'forced' flag-positive from previously non-forced (only if this track was not forced already).
        STM = 0
        For Each SUBtrack As _Subtitle In JOB(OutputID).TrackSubtitle
            If SUBtrack.Input.Enabled Then
                If SUBtrack.Input.DispositionForced And Not SUBtrack.Input.DispositionForcedOriginal Then
                    SBD += String.Format(" -disposition:s:{0}{1}", STM, " forced")
                    Exit For
                Else
                    STM += 1
                End If
            End If
        Next SUBtrack

        '...return disposition information.
        Return SBD + FF_Subtitle_Attachment()
    End Function

    Private Function FF_Subtitle_Attachment() As String
        If JOB(OutputID).TrackAttachment.Count = 0 Then Return String.Empty
        ' Attachments are only carried into non-MP4 profiles.
        If JOB(OutputID).Profile = UC_PROFILES.PROFILE.MP4 Then Return String.Empty

        Dim ATT_MERGE As String = String.Empty

        '...if ass-subtitles are included, add all attachments to output-stream.
        For Each SUB_ITEM As _Subtitle In JOB(OutputID).TrackSubtitle
            ' Attachments are mapped only when at least one enabled subtitle is "ass". Then all of
            ' them are taken from input 0 and the function returns at once.
            If SUB_ITEM.Input.Enabled AndAlso SUB_ITEM.Input.Codec = "ass" Then
                For Each ATT_ITEM As _Job._Attachment In JOB(OutputID).TrackAttachment
                    ATT_MERGE += String.Format(" -map 0:{0}", ATT_ITEM.Stream)
                Next
                Return ATT_MERGE
            End If
        Next

        '...no enabled subtitle/attachments... return empty.
        Return ATT_MERGE
    End Function

    '----------------------------------------------------------------------Metadata
    Private Function FF_Metadata() As String
        ' The title is written only when it differs from the original.
        Dim MTD As String = String.Empty

        '...metadata title.
        If Not String.Equals(JOB(OutputID).InputFormat.Title, JOB(OutputID).InputFormat.TitleOriginal) Then
            '...add metadata title information...
            ' Quotes are escaped, and the backslashes before them and at the end doubled, so the
            ' title stays one argument.
            MTD += String.Format(" -metadata title=""{0}""", Regex.Replace(Regex.Replace(JOB(OutputID).InputFormat.Title, "(\\*)""", "$1$1\"""), "(\\+)$", "$1$1"))
        End If

        '...for mp4/m4v... remove chapters.
        If JOB(OutputID).Profile = UC_PROFILES.PROFILE.MP4 Then
            ' Chapters are dropped for MP4/M4V. Faststart moves the index to the front of the
            ' file, which lets playback start before the whole file is read.
            MTD += String.Format(" -map_chapters -1")
            '...for mp4/m4v... add faststart (moov relocation).
            If JOB(OutputID).Output.Mp4_Moov Then MTD += String.Format(" -movflags faststart")
        End If

        '...max queue-size command, prevently not synchronized big files from breaking ffmpeg loop!
        MTD += String.Format(" -max_muxing_queue_size 1024")

        '...return metadata command-structure.
        Return MTD
    End Function

    '----------------------------------------------------------------------MISC
    Private Async Sub DelayAsync()
        '...we must wait for the process to start before we can change gui items!
        Await Task.Delay(1000)
        ' A queue that has already ended has put START back; it stays.
        If BOX4_MODE <> B4_MODE.FFMPEG Then Exit Sub
        ' The continuation after Await resumes on the UI thread, so the controls can be changed
        ' here directly.
        CType(Application.Current.MainWindow, MainWindow).BUTTON_START_IMAGE.Source = New BitmapImage(New Uri("/BOX4;component/Resources/main_stop.png", UriKind.RelativeOrAbsolute))
        CType(Application.Current.MainWindow, MainWindow).BUTTON_START_TEXT.Text = "STOP"
        CType(Application.Current.MainWindow, MainWindow).BUTTON_START.IsEnabled = True
        CType(Application.Current.MainWindow, MainWindow).BUTTON_START.BorderBrush = System.Windows.Media.Brushes.Crimson
        CType(Application.Current.MainWindow, MainWindow).BUTTON_MIN.IsEnabled = True
        CType(Application.Current.MainWindow, MainWindow).BUTTON_MIN.BorderBrush = System.Windows.Media.Brushes.DimGray
    End Sub
End Module
