Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Module M_OUTPUT

    ' ▶ ROUTINES
    ' ▶ BACKGROUND WORKER

    Public WithEvents FF_OUTPUT As BackgroundWorker


    ' ▶ PROGRESS
    Public Structure PROGRESS

        ''' <summary>
        ''' Shared state. It is written on the stderr reader thread and read on the UI thread.
        ''' </summary>
        Public Shared MP4_FAST_START As Boolean

        Public Shared FRAME As Integer
        Public Shared FPS As Integer
        Public Shared PERCENTAGE As Integer

    End Structure


    ' ▶ CORE
    Private RX As Match

    ' ▶ REGEX
    Private RX_FRAME As New Regex("frame=\s*\d+")
    ''' <summary>
    ''' ffmpeg pads the value with spaces below 100, so "fps= 29" gives 29 and "fps=5.0" gives 5.
    ''' </summary>
    Private RX_FPS As New Regex("fps=\s*\d+")
    ''' <summary>
    ''' Stops at whole seconds, so the fraction after the dot is ignored.
    ''' </summary>
    Private RX_TIME As New Regex("time=\d{1,2}\:\d{1,2}\:\d{1,2}")

    ' LOOP BY J
    Private J As Integer

    ' REMAINING TIME
    Private SW As Stopwatch
    Private RemainingTime As TimeSpan


    ' ▶ ROUTINES
    ' ▶ OUTPUT ENCODE
    Public Sub OUTPUT_ENCODE()

        ' ▶ STOP THE APP
        For I = 0 To FILE_INDEX - 1
            ' Every job panel is disabled. SETUP_UC_ENCODE enables only the current one again.
            MOVIE(I).JOB.Enabled = False
        Next

        ' ▶ FIND FIRST MOVIE THAT IS ENABLED
        J = 0
        ' With no enabled job, J stays 0.
        For I = 0 To FILE_INDEX - 1
            If MOVIE(I).ENABLED = True Then
                J = I
                Exit For
            End If
        Next

        ' ▶ SETUP USER CONTROL
        SETUP_UC_ENCODE()

        ' ▶ STAR THE BACKGROUND WORKER PROCESS
        FF_OUTPUT = New BackgroundWorker
        ' Assigning a new worker to the WithEvents field attaches the Handles methods to it.
        ' ReportProgress throws unless WorkerReportsProgress is True.
        FF_OUTPUT.WorkerReportsProgress = True
        ' CancelAsync, called when a progress update fails, throws unless
        ' WorkerSupportsCancellation is True.
        FF_OUTPUT.WorkerSupportsCancellation = True
        FF_OUTPUT.RunWorkerAsync()

        ' ▶ MEASURE REMAINING TIME
        SW = Stopwatch.StartNew()

    End Sub
    Private Sub SETUP_UC_ENCODE()

        ' ▶ CREATE ENCODE FORM AND PROGRESS CONTROL
        With MOVIE(J)

            ' Tag holds the job index this control belongs to.
            .JOB_ENCODE = New UC_ENCODE With {
                .Parent = MOVIE(J).JOB,
                .Tag = J,
                .Left = 0,
                .Top = 0,
                .Visible = False
        }
            MOVIE(J).JOB.Enabled = True

            .JOB_PROGRESS = New UC_PROGRESS With {
                .Parent = MOVIE(J).JOB_ENCODE,
                .Left = MOVIE(J).JOB_ENCODE.Width - 66,
                .Top = 4,
                .Percent = 0,
                .Ink = Color.SteelBlue
        }
            MOVIE(J).JOB_PROGRESS.Invalidate()

        End With

        ' ▶ CHECK AND REPAIR STREAM ORDER
        OUTPUT_CHECK(J)

        ' ▶ UPDATE CONTROLS
        MOVIE(J).JOB_ENCODE.B_INPUT.Text = "          " + MOVIE(J).INPUT.FILE
        MOVIE(J).JOB_ENCODE.L_INPUT.Text = MOVIE(J).INPUT.FOLDER
        MOVIE(J).JOB_ENCODE.B_OUTPUT.Text = "          " + MOVIE(J).OUTPUT.FILE
        MOVIE(J).JOB_ENCODE.L_OUTPUT.Text = MOVIE(J).OUTPUT.FOLDER
        ' "0#" pads to two digits, so J = 2 shows "03".
        MOVIE(J).JOB_ENCODE.L_JOB.Text = (J + 1).ToString("0#") + " -  " + FILE_INDEX.ToString("0#")
        ' Cleared for each job so the moov-atom state of the previous job does not carry over.
        PROGRESS.MP4_FAST_START = False
        MOVIE(J).JOB_ENCODE.L_JOB.SendToBack()
        MOVIE(J).JOB_ENCODE.L_FRAME.Text = "0"
        MOVIE(J).JOB_ENCODE.L_SPEED.Text = "00.0 FPS"
        MOVIE(J).JOB_ENCODE.L4.Text = "ETA:"
        MOVIE(J).JOB_ENCODE.L_TIME.Text = "- : - - : - -"

        ' ▶ SHIFT THE AUTO SCROLL POSITION OF THE JOB CONTROL
        If J >= 4 Then MAIN.P_BODY.AutoScrollPosition = New Point(0, 78 * (J - 3))

        ' ▶ BRING THE BOTTOM ENCODE FORM TO FRONT
        MOVIE(J).JOB_ENCODE.BringToFront()
        MOVIE(J).JOB_ENCODE.Visible = True

    End Sub
    Private Sub FF_OUTPUT_START(sender As Object, e As DoWorkEventArgs) Handles FF_OUTPUT.DoWork

        Using FF As New Process

            ' ▶ START INFO
            FF.StartInfo.WorkingDirectory = Application.StartupPath
            FF.StartInfo.FileName = "bin" + Path.DirectorySeparatorChar + "ffmpeg.exe"
            ' The parts must stay in this order: global options, then input options such as
            ' -fix_sub_duration (they apply to the next -i), then the input, the maps and codecs,
            ' and the output path last.
            FF.StartInfo.Arguments = CLI_00_OPTIONS() + CLI_01_INPUT_FIX() + CLI_02_INPUT() + CLI_03_VIDEO() + CLI_04_AUDIO() + CLI_05_SUBTITLE() + CLI_06_OUTPUT()
            ' Must be False, or stderr cannot be redirected.
            FF.StartInfo.UseShellExecute = False        ' RUN DIRECTLY, NOT THROUGH THE SHELL
            FF.StartInfo.CreateNoWindow = True          ' CREATE NO CONSOLE WINDOW
            FF.StartInfo.RedirectStandardError = True   ' LOGGING ENABLED
            FF.StartInfo.StandardErrorEncoding = Encoding.UTF8
            FF.EnableRaisingEvents = True

            ' ▶ START THE FF PROCESS
            AddHandler FF.ErrorDataReceived, AddressOf FF_ERROR_DATA_RECEIVED
            FF.Start()

            ' ▶ SET PRIORITY AND START READING
            FF.PriorityClass = ProcessPriorityClass.Normal
            ' BeginErrorReadLine needs RedirectStandardError set to True and a process that has
            ' already started. PriorityClass also needs a started process.
            FF.BeginErrorReadLine()

            ' ▶ CHECK FOR USER REQUEST TO STOP CONVERSION
            Do Until FF.HasExited
                ' Polls every 50 ms. After Kill, the loop keeps going until HasExited turns True.
                ' Killed once: a second Kill on a process that is still terminating throws.
                If FF_OUTPUT.CancellationPending And Not e.Cancel Then
                    FF.Kill()
                    ' Removing the handler stops stderr lines that are still buffered from
                    ' updating progress after the kill.
                    RemoveHandler FF.ErrorDataReceived, AddressOf FF_ERROR_DATA_RECEIVED
                    ' Setting e.Cancel makes RunWorkerCompleted report Cancelled.
                    e.Cancel = True
                End If
                Threading.Thread.Sleep(50)
                Application.DoEvents()
            Loop
            ' HasExited can turn True before the last stderr lines are read; this waits for them,
            ' so none reaches FF_ERROR_DATA_RECEIVED after the worker is disposed.
            FF.WaitForExit()
            ' A failed conversion ends as an error, not as COMPLETED.
            If Not e.Cancel And FF.ExitCode <> 0 Then Throw New Exception("FFMPEG EXITED WITH CODE " + FF.ExitCode.ToString)

        End Using

    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread for each stderr line, because ffmpeg writes its progress to
    ''' stderr. Only ReportProgress hands values to the UI thread, through the shared PROGRESS
    ''' fields.
    ''' </summary>
    Private Sub FF_ERROR_DATA_RECEIVED(sendingProcess As Object, outLine As DataReceivedEventArgs)

        ' ▶ GET DATA AND FILTER PROGRESS
        If String.IsNullOrEmpty(outLine.Data) Then Exit Sub
        ' Only whole seconds are matched, so "time=00:01:23.45" parses as 83 s. With a DURATION of
        ' 332 s that gives 83 / 332 * 100 = 25 percent.
        RX = RX_TIME.Match(outLine.Data)

        ' ▶ NO PROGRESS FOUND, COULD BE SOMETHING ELSE
        If Not RX.Success Then

            ' ▶ LOG OUTPUT
            FF_LOG.AppendLine(outLine.Data)

            ' ▶ PROMPT USER THAT FF IS MOVING THE MOOV ATOM
            If outLine.Data.Contains("moving the moov atom") Then
                ' With faststart, ffmpeg rewrites the file after encoding and prints this message.
                ' The flag switches the display to the moov-atom state and holds the bar at 99.
                PROGRESS.MP4_FAST_START = True
                PROGRESS.PERCENTAGE = 99
                FF_OUTPUT.ReportProgress(PROGRESS.PERCENTAGE)
            End If
            Exit Sub

        End If

        ' ▶ CALCULATE PERCENTAGE OUTPUT TO UC_PROGRESS : BACKGROUND WORKER IS REPORTING
        PROGRESS.PERCENTAGE = TimeSpan.Parse(RX.Value.Replace("time=", String.Empty).Trim()).TotalSeconds / MOVIE(J).INPUT.FF_FORMAT.DURATION * 100

        ' ▶ GET CONVERSION FRAME RATE        
        RX = RX_FRAME.Match(outLine.Data)
        If RX.Success Then PROGRESS.FRAME = RX.Value.Replace("frame=", String.Empty).Trim()

        ' ▶ GET CONVERSION SPEED
        RX = RX_FPS.Match(outLine.Data)
        If RX.Success Then PROGRESS.FPS = RX.Value.Replace("fps=", String.Empty).Trim()

        ' ▶ REPORT PROGRESS BACK TO UC_PROGRESS
        FF_OUTPUT.ReportProgress(PROGRESS.PERCENTAGE)

    End Sub

    ''' <summary>
    ''' Raised on the thread that called RunWorkerAsync, which is the UI thread, so the controls can
    ''' be changed here.
    ''' </summary>
    Private Sub FF_OUTPUT_PROGRESS(sender As Object, e As ProgressChangedEventArgs) Handles FF_OUTPUT.ProgressChanged

        Try
            ' ▶ CHECK IF FF IS MOOVING THE MOOV ATOM
            If PROGRESS.MP4_FAST_START Then
                ' While the flag is set, later time lines still arrive but the display stays in
                ' the moov-atom state.
                MOVIE(J).JOB_PROGRESS.Visible = False
                MOVIE(J).JOB_ENCODE.P_MOOV_ATOM.Visible = True
                MOVIE(J).JOB_ENCODE.L_JOB.Text = "MOVING THE MOOV ATOM"
                MOVIE(J).JOB_ENCODE.L_JOB.ForeColor = Color.FromArgb(50, 175, 50)
                MOVIE(J).JOB_ENCODE.L_FRAME.Text = "-"
                MOVIE(J).JOB_ENCODE.L_TIME.Text = "- : - - : - -"
                Exit Sub
            Else
                MOVIE(J).JOB_PROGRESS.Percent = e.ProgressPercentage
                MOVIE(J).JOB_PROGRESS.Refresh()
            End If

            ' ▶ REPORT AN ACTUAL AMOUNT OF FRAMES MOVING THROUGH
            MOVIE(J).JOB_ENCODE.L_FRAME.Text = PROGRESS.FRAME.ToString

            ' ▶ REPORT AN ACTUAL AMOUNT OF FRAME SPEED CALCULATION
            MOVIE(J).JOB_ENCODE.L_SPEED.Text = PROGRESS.FPS.ToString + " FPS"

            ' ▶ REPORT AN ACTUAL REMAINING TIME CALCULATION
            If PROGRESS.FRAME > MOVIE(J).INPUT.FF_FORMAT.TOTAL_FRAMES Then Exit Sub
            ' An FPS of 0 would make the division infinite, and AddSeconds would throw. A FRAME
            ' past TOTAL_FRAMES would give a negative remainder.
            If PROGRESS.FPS = 0 Then Exit Sub
            ' If TOTAL_FRAMES is 30000, FRAME is 12000 and FPS is 120, then 18000 / 120 = 150 s,
            ' which shows as "0:02:30". Only hours below 24 show in full.
            MOVIE(J).JOB_ENCODE.L_TIME.Text = New Date().AddSeconds((MOVIE(J).INPUT.FF_FORMAT.TOTAL_FRAMES - PROGRESS.FRAME) / PROGRESS.FPS).ToString("H:mm:ss")

        Catch ex As Exception
            ' Cancelling makes the DoWork loop kill ffmpeg, so a display error ends the job as
            ' cancelled.
            If FF_OUTPUT IsNot Nothing Then FF_OUTPUT.CancelAsync()
            DIALOG_ERROR(ex, 0)
        End Try

    End Sub

    Private Sub FF_OUTPUT_COMPLETED(sender As Object, e As RunWorkerCompletedEventArgs) Handles FF_OUTPUT.RunWorkerCompleted

        Try
            ' Error is checked before Cancelled, so a job that both failed and was cancelled
            ' counts as an error.
            If e.Error IsNot Nothing Then
                OUTPUT_FINISH(APP.OUTPUT_ERROR)
            ElseIf e.Cancelled Then
                OUTPUT_FINISH(APP.OUTPUT_CANCEL)
            Else
                ' A job that finished normally is still treated as cancelled when B4_STATE is
                ' OUTPUT_CANCEL.
                If B4_STATE = APP.OUTPUT_CANCEL Then
                    OUTPUT_FINISH(APP.OUTPUT_CANCEL)
                Else
                    FF_LOG.Append(Environment.NewLine)
                    ' The finished worker is disposed before OUTPUT_FINISH may put the next job's
                    ' worker in its place.
                    FF_OUTPUT.Dispose()
                    FF_OUTPUT = Nothing
                    OUTPUT_FINISH(APP.OUTPUT_OK)
                End If
            End If
        Catch ex As Exception
            DIALOG_ERROR(ex, 0)
        End Try

    End Sub
    ''' <summary>
    ''' An error or a cancel stops the whole queue. A success moves J on to the next enabled job and
    ''' starts a new worker.
    ''' </summary>
    Private Sub OUTPUT_FINISH(FEEDBACK As APP)

        ' ▶ ERROR
        If FEEDBACK = APP.OUTPUT_ERROR Then

            ' ▶ PUSH MESSAGE TO SLIDER APP
            My.Computer.Audio.Play(My.Resources.notify_dialog, AudioPlayMode.Background)
            T_SLIDER_START("THE  BACKGROUND  WORKER  THREAD  ISSUED  AN  ERROR!")

            ' ▶ RE-SET INTERFACE
            BUTTONS(APP.OUTPUT_ERROR)
            MOVIE(J).JOB_ENCODE.L_JOB.ForeColor = Color.FromArgb(250, 50, 50)
            MOVIE(J).JOB_ENCODE.L_FRAME.ForeColor = Color.Gray
            MOVIE(J).JOB_ENCODE.L_SPEED.ForeColor = Color.Gray
            MOVIE(J).JOB_ENCODE.L_TIME.ForeColor = Color.Gray
            MOVIE(J).JOB_ENCODE.L_JOB.Text = "ERROR!"
            MOVIE(J).JOB_ENCODE.L_FRAME.Text = "- - -"
            MOVIE(J).JOB_ENCODE.L_SPEED.Text = "- - -"
            MOVIE(J).JOB_ENCODE.L_TIME.Text = "- : - - : - -"
            MOVIE(J).JOB_PROGRESS.Ink = Color.Gray
            MOVIE(J).JOB_PROGRESS.Refresh()

            ' ▶ PAUSE FOR A MOMENT
            For I = 0 To 99
                ' 100 steps of 10 ms make a pause of about one second, while DoEvents keeps the
                ' window repainting.
                Threading.Thread.Sleep(10)
                Application.DoEvents()
            Next

            ' ▶ STOP PROCESSING
            INPUT_JOB_LIST_COUNT = FILE_INDEX
            BUTTONS(APP.NORMAL)
            FF_OUTPUT.Dispose()
            FF_OUTPUT = Nothing
            Exit Sub

        End If

        ' ▶ CANCEL
        If FEEDBACK = APP.OUTPUT_CANCEL Then

            ' ▶ PLAY NOTIFICATION SOUND
            My.Computer.Audio.Play(My.Resources.notify_dialog, AudioPlayMode.Background)

            ' ▶ RE-SET INTERFACE
            MOVIE(J).JOB_ENCODE.L_JOB.ForeColor = Color.FromArgb(250, 50, 50)
            MOVIE(J).JOB_ENCODE.L_FRAME.ForeColor = Color.Gray
            MOVIE(J).JOB_ENCODE.L_SPEED.ForeColor = Color.Gray
            MOVIE(J).JOB_ENCODE.L_TIME.ForeColor = Color.Gray
            MOVIE(J).JOB_ENCODE.L_JOB.Text = "CANCELLED!"
            MOVIE(J).JOB_ENCODE.L_FRAME.Text = "- - -"
            MOVIE(J).JOB_ENCODE.L_SPEED.Text = "- - -"
            MOVIE(J).JOB_ENCODE.L_TIME.Text = "- : - - : - -"
            MOVIE(J).JOB_PROGRESS.Ink = Color.Gray
            MOVIE(J).JOB_PROGRESS.Refresh()

            ' ▶ PAUSE FOR A MOMENT
            For I = 0 To 99
                Threading.Thread.Sleep(10)
                Application.DoEvents()
            Next

            ' ▶ STOP PROCESSING
            INPUT_JOB_LIST_COUNT = FILE_INDEX
            BUTTONS(APP.NORMAL)
            FF_OUTPUT.Dispose()
            FF_OUTPUT = Nothing
            Exit Sub

        End If

        ' ▶ OUTPUT FOR CURRENT BATCH HAS SUCCEEDED
        MOVIE(J).JOB_ENCODE.L_JOB.ForeColor = Color.Gray
        MOVIE(J).JOB_ENCODE.L_FRAME.ForeColor = Color.Gray
        MOVIE(J).JOB_ENCODE.L_SPEED.ForeColor = Color.Gray
        MOVIE(J).JOB_ENCODE.L_TIME.ForeColor = Color.Gray
        MOVIE(J).JOB_ENCODE.L_JOB.Text = "COMPLETED"
        MOVIE(J).JOB_ENCODE.P_MOOV_ATOM.Visible = False
        MOVIE(J).JOB_PROGRESS.Visible = True
        MOVIE(J).JOB_ENCODE.L_FRAME.Text = "-"
        MOVIE(J).JOB_ENCODE.L4.Text = "TIME:"
        ' Shows the time since this job's worker started, formatted as a clock.
        MOVIE(J).JOB_ENCODE.L_TIME.Text = New Date().AddSeconds(SW.Elapsed.TotalSeconds).ToString("H:mm:ss")
        MOVIE(J).JOB_ENCODE.L4.Text = "TIME:"
        MOVIE(J).JOB_PROGRESS.Ink = Color.Gray
        MOVIE(J).JOB_PROGRESS.Percent = 100
        MOVIE(J).JOB_PROGRESS.Refresh()

        ' ▶ ALL OUTPUTS HAVE BEEN COMPLETED
        J += 1
        ' J has moved past the last index, so no job is left to scan.
        If J = FILE_INDEX Then

            ' ▶ PUSH MESSAGE TO TOP SLIDER APP
            My.Computer.Audio.Play(My.Resources.notify_complete, AudioPlayMode.Background)
            T_SLIDER_START("BOX4  HAS  FINISHED")

            ' ▶ STOP PROCESSING
            INPUT_JOB_LIST_COUNT = FILE_INDEX
            BUTTONS(APP.NORMAL)
            Exit Sub

        End If

        ' ▶ ALL OUTPUTS NOT YET COMPLETED, RESUME FROM OUTPUT
        For I = J To FILE_INDEX - 1
            ' If no enabled job exists from J to the end, the queue finishes at the last index.
            If MOVIE(I).ENABLED = True Then
                J = I
                Exit For

            ' ▶ NO MORE TO BE DONE
            ElseIf I = FILE_INDEX - 1 Then

                ' ▶ PUSH MESSAGE TO TOP SLIDER APP
                My.Computer.Audio.Play(My.Resources.notify_complete, AudioPlayMode.Background)
                T_SLIDER_START("BOX4  HAS  FINISHED")

                ' ▶ STOP PROCESSING
                INPUT_JOB_LIST_COUNT = FILE_INDEX
                BUTTONS(APP.NORMAL)
                Exit Sub

            End If
        Next

        ' ▶ SETUP USER CONTROL
        SETUP_UC_ENCODE()

        ' ▶ STAR THE BACKGROUND WORKER PROCESS
        FF_OUTPUT = New BackgroundWorker
        ' Assigning a new worker to the WithEvents field moves the Handles methods to it, so the
        ' next job reports to the same routines.
        FF_OUTPUT.WorkerReportsProgress = True
        FF_OUTPUT.WorkerSupportsCancellation = True
        FF_OUTPUT.RunWorkerAsync()

        ' ▶ MEASURE REMAINING TIME
        SW = Stopwatch.StartNew()

    End Sub
    Private Function CLI_00_OPTIONS() As String

        ' ▶ BUILD CLI OPTIONS
        '        -y = YES tO ALL
        '        -hide_banner = RELEASE INFOMATIONAL OVERLOAD
        ' -threads = THREAD LIMIT

        Select Case B4.THREADS
            ' "-threads 0" lets ffmpeg choose the thread count. THROTTLED limits it to one.
            Case THREAD.THROTTLED : Return "-y -hide_banner -threads 1"
            Case Else : Return "-y -hide_banner -threads 0"
        End Select

    End Function
    Private Function CLI_01_INPUT_FIX() As String

        ' ▶ CHECK FOR SUBTITLE STREAMS
        If MOVIE(J).SUBTITLE_STREAMS = 0 Then Return String.Empty

        ' Returns at the first enabled subtitle stream, so for MKV only that stream's BITMAP flag
        ' decides.
        For I = 0 To MOVIE(J).SUBTITLE_STREAMS - 1

            ' ▶ CHECK FOR AT LEAST ONE ENABLED SUBTITLE STREAM
            If MOVIE(J).SUBTITLE(I).ENABLED Then

                ' ▶ AT LEAST ONE ENABLED SUBTITLE STREAM, CHECK OF OUTPUT IS MP4
                Select Case MOVIE(J).OUTPUT.CONTAINER

                    ' ▶ MKV
                    Case O_CONTAINER.MKV

                        ' ▶ THE SUBTITLE DURATION IS FIXED FOR ANY ENABLED SUBTITLE STREAM
                        Return " -fix_sub_duration"

                    ' ▶ MP4
                    Case Else

                        ' ▶ MP4 TAKES TEXT SUBTITLES ONLY, CONVERTED TO "MOV_TEXT". THE SUBTITLE
                        '   DURATION IS FIXED ONLY WHEN THE ENABLED STREAM IS TEXT
                        If Not MOVIE(J).SUBTITLE(I).BITMAP Then Return " -fix_sub_duration"
                        Return String.Empty

                End Select

            End If

        Next

        ' ▶ CHECKS HAVE FAILED, NO FIX REQUIRED
        Return String.Empty

    End Function
    Private Function CLI_02_INPUT() As String
        ' Quoted so that a path with spaces stays one argument.
        Return " -i " + Chr(34) + Path.Combine(MOVIE(J).INPUT.FOLDER, MOVIE(J).INPUT.FILE) + Chr(34)
    End Function
    ''' <summary>
    ''' Maps exactly one video stream and copies it without re-encoding.
    ''' </summary>
    Private Function CLI_03_VIDEO() As String


        ' ▶ BUILD CLI VIDEO SECTION
        Return " -map 0:" + MOVIE(J).VIDEO.STREAM.ToString + " -c:v copy"

    End Function
    Private Function CLI_04_AUDIO() As String

        ' ▶ CHECK FOR AUDIO STREAMS
        If MOVIE(J).AUDIO_STREAMS = 0 Then Return String.Empty

        ' ▶ CHECK FOR MULTIPLE ENABLED AUDIO STREAMS
        Select Case AUDIO_STREAMS_ENABLED()
            ' Once any -map is given, ffmpeg drops every stream that is not mapped. When
            ' AUDIO_STREAMS is 0, nothing is added and no audio goes out.
            Case Is > 1 : Return CLI_04_AUDIO_STREAM_MULTIPLE()
            Case 1 : Return CLI_04_AUDIO_STREAM_SINGLE()
            Case Else : Return " -an"
        End Select

    End Function
    Private Function AUDIO_STREAMS_ENABLED() As Integer

        ' ▶ FIND AND RETURN THE AMOUNT OF ENABLED AUDIO STREAMS
        Dim ENABLED As Integer = 0
        For I = 0 To MOVIE(J).AUDIO_STREAMS - 1
            If MOVIE(J).AUDIO(I).ENABLED Then ENABLED += 1
        Next
        Return ENABLED

    End Function
    Private Function CLI_04_AUDIO_STREAM_SINGLE() As String

        ' ▶ FIND THE SINGLE ENABLED AUDIO STREAM INDEX
        For A = 0 To MOVIE(J).AUDIO_STREAMS - 1
            If MOVIE(J).AUDIO(A).ENABLED Then

                ' ▶ REALLY CHECK IF THE AUDIO STREAM IS ENABLED AND COMPATIBLE WITH OUTPUT
                If AUDIO_COMPATIBLE(J, A) Then

                    ' ▶ APPEND CLI INTEGER FOR CHANNELS
                    '        -2 for 2 channel stereo
                    Dim MAP As String = " -map 0:" + MOVIE(J).AUDIO(A).STREAM.ToString
                    ' Stereo downmix. A stream copy gets no channel, bitrate or filter options,
                    ' because copied audio is not re-encoded.
                    Dim CHANNELS As String = " -ac 2"

                    ' ▶ APPEND CLI INTEGER FOR BITRATE
                    Dim BPS As String = String.Empty
                    Select Case MOVIE(J).AUDIO(A).BPS
                        Case A_BPS.K224 : BPS = " -b:a 224k"
                        Case A_BPS.K192 : BPS = " -b:a 192k"
                        Case A_BPS.K160 : BPS = " -b:a 160k"
                        Case A_BPS.K128 : BPS = " -b:a 128k"
                        Case Else : BPS = " -b:a 96k"
                    End Select

                    ' ▶ APPEND CLI INTEGER FOR DAN (DYNAMIC AUDIO NORMALIZER)
                    Dim DAN As String = String.Empty
                    ' The normalizer is added only when DAN is ENABLED.
                    If MOVIE(J).AUDIO(A).DAN = A_DAN.ENABLED Then DAN = " -filter:a " + Chr(34) + "dynaudnorm=p=0.90:n=false:s=10" + Chr(34)

                    ' ▶ APPEND CLI INTEGER FOR AUDIO
                    Select Case MOVIE(J).AUDIO(A).CODEC
                        Case A_CODEC.AAC : Return MAP + " -c:a aac" + CHANNELS + BPS + DAN
                        Case A_CODEC.MP3 : Return MAP + " -c:a libmp3lame" + CHANNELS + BPS + DAN
                        Case Else : Return MAP + " -c:a copy"
                    End Select

                End If
            End If
        Next
        ' An enabled stream that fails AUDIO_COMPATIBLE is neither mapped nor followed by -an, so
        ' the output has no audio.
        Return String.Empty

    End Function
    Private Function CLI_04_AUDIO_STREAM_MULTIPLE() As String

        ' ▶ APPEND VARIABLES
        Dim MULTIPLE As String = String.Empty
        ' N counts the audio streams mapped so far: the place of the next one among the output's
        ' audio streams.
        Dim N As Integer = 0
        For A = 0 To MOVIE(J).AUDIO_STREAMS - 1

            ' ▶ FIND EACH ENABLED AUDIO STREAM INDEX
            If MOVIE(J).AUDIO(A).ENABLED Then

                ' ▶ REALLY CHECK IF THE AUDIO STREAM IS ENABLED AND COMPATIBLE WITH OUTPUT
                If AUDIO_COMPATIBLE(J, A) Then

                    ' ▶ APPEND CLI INTEGER FOR CHANNELS
                    '        -2 for 2 channel stereo
                    Dim MAP As String = " -map 0:" + MOVIE(J).AUDIO(A).STREAM.ToString
                    ' The ":a:N" specifiers address the Nth audio stream of the output.
                    Dim CHANNELS As String = " -ac:a:" + N.ToString + " 2"

                    ' ▶ APPEND CLI INTEGER FOR BITRATE
                    Dim BPS As String = String.Empty
                    Select Case MOVIE(J).AUDIO(A).BPS
                        Case A_BPS.K224 : BPS = " -b:a:" + N.ToString + " 224k"
                        Case A_BPS.K192 : BPS = " -b:a:" + N.ToString + " 192k"
                        Case A_BPS.K160 : BPS = " -b:a:" + N.ToString + " 160k"
                        Case A_BPS.K128 : BPS = " -b:a:" + N.ToString + " 128k"
                        Case Else : BPS = " -b:a:" + N.ToString + " 96k"
                    End Select

                    ' ▶ APPEND CLI INTEGER FOR DAN (DYNAMIC AUDIO NORMALIZER)
                    Dim DAN As String = String.Empty
                    If MOVIE(J).AUDIO(A).DAN = A_DAN.ENABLED Then DAN = " -filter:a:" + N.ToString + " " + Chr(34) + "dynaudnorm=p=0.90:n=false:s=10" + Chr(34)

                    ' ▶ APPEND CLI INTEGER FOR AUDIO
                    Select Case MOVIE(J).AUDIO(A).CODEC
                        Case A_CODEC.AAC : MULTIPLE += MAP + " -c:a:" + N.ToString + " aac" + CHANNELS + BPS + DAN
                        Case A_CODEC.MP3 : MULTIPLE += MAP + " -c:a:" + N.ToString + " libmp3lame" + CHANNELS + BPS + DAN
                        Case Else : MULTIPLE += MAP + " -c:a:" + N.ToString + " copy"
                    End Select
                    N += 1

                End If

            End If

        Next

        ' ▶ RETURN CLI CODE
        Return MULTIPLE

    End Function
    Private Function CLI_05_SUBTITLE() As String

        ' ▶ CHECK FOR SUBTITLE STREAMS
        If MOVIE(J).SUBTITLE_STREAMS = 0 Then Return String.Empty

        ' ▶ CHECK FOR MULTIPLE ENABLED SUBTITLE STREAMS
        Select Case SUBTITLE_STREAMS_ENABLED()
            Case Is > 1 : Return CLI_05_SUBTITLE_STREAM_MULTIPLE()
            Case 1 : Return CLI_05_SUBTITLE_STREAM_SINGLE()
            Case Else : Return " -sn"
        End Select

    End Function
    Private Function SUBTITLE_STREAMS_ENABLED() As Integer

        ' ▶ FIND AND RETURN THE AMOUNT OF ENABLED SUBTITLE STREAMS
        Dim ENABLED As Integer = 0
        For I = 0 To MOVIE(J).SUBTITLE_STREAMS - 1
            If MOVIE(J).SUBTITLE(I).ENABLED Then ENABLED += 1
        Next
        Return ENABLED

    End Function
    Private Function CLI_05_SUBTITLE_STREAM_SINGLE() As String

        ' ▶ FIND THE SINGLE ENABLED SUBTITLE STREAM INDEX
        For S = 0 To MOVIE(J).SUBTITLE_STREAMS - 1
            If MOVIE(J).SUBTITLE(S).ENABLED Then

                ' ▶ CHECK IF THE SUBTITLE STREAM IS ENABLED AND COMPATIBLE WITH OUTPUT
                If SUBTITLE_COMPATIBLE(J, S) Then

                    ' ▶ APPEND CLI INTEGER FOR SUBTITLES
                    Dim MAP As String = " -map 0:" + MOVIE(J).SUBTITLE(S).STREAM.ToString
                    Select Case MOVIE(J).OUTPUT.CONTAINER

                        ' ▶ MKV
                        Case O_CONTAINER.MKV
                            Select Case MOVIE(J).SUBTITLE(S).CODEC_NAME_SHORT
                                Case "mov_text" : Return MAP + " -c:s srt"
                                Case Else : Return MAP + " -c:s copy"
                            End Select

                        ' ▶ MP4
                        Case Else
                            Select Case MOVIE(J).SUBTITLE(S).CODEC_NAME_SHORT
                                Case "mov_text" : Return MAP + " -c:s copy"
                                Case Else : Return MAP + " -c:s mov_text"
                            End Select

                    End Select

                End If
            End If
        Next

        ' ▶ NO ENABLED STREAMS FOUND, REMOVE DATA STREAMS
        Return String.Empty

    End Function
    Private Function CLI_05_SUBTITLE_STREAM_MULTIPLE() As String

        ' ▶ APPEND VARIABLES
        Dim MULTIPLE As String = String.Empty
        ' N counts the subtitle streams mapped so far.
        Dim N As Integer = 0
        For S = 0 To MOVIE(J).SUBTITLE_STREAMS - 1

            ' ▶ FIND EACH ENABLED SUBTITLE STREAM INDEX
            If MOVIE(J).SUBTITLE(S).ENABLED Then

                ' ▶ CHECK IF THE SUBTITLE STREAM IS ENABLED AND COMPATIBLE WITH OUTPUT
                If SUBTITLE_COMPATIBLE(J, S) Then

                    ' ▶ APPEND CLI INTEGER FOR SUBTITLES
                    Dim MAP As String = " -map 0:" + MOVIE(J).SUBTITLE(S).STREAM.ToString
                    Select Case MOVIE(J).OUTPUT.CONTAINER

                        ' ▶ MKV
                        Case O_CONTAINER.MKV
                            Select Case MOVIE(J).SUBTITLE(S).CODEC_NAME_SHORT
                                ' The ":N" specifier addresses the Nth subtitle stream of the output.
                                Case "mov_text" : MULTIPLE += MAP + " -c:s:" + N.ToString + " srt"
                                Case Else : MULTIPLE += MAP + " -c:s:" + N.ToString + " copy"
                            End Select

                        ' ▶ MP4
                        Case Else
                            Select Case MOVIE(J).SUBTITLE(S).CODEC_NAME_SHORT
                                Case "mov_text" : MULTIPLE += MAP + " -c:s:" + N.ToString + " copy"
                                Case Else : MULTIPLE += MAP + " -c:s:" + N.ToString + " mov_text"
                            End Select

                    End Select
                    N += 1

                End If

            End If
        Next

        ' ▶ RETURN CLI CODE
        Return MULTIPLE

    End Function
    Private Function CLI_06_OUTPUT() As String

        ' ▶ CHECK OUTPUT CONTAINER AND CHECK IF FAST START FOR MP4 IS ON
        CLI_06_OUTPUT = " "
        ' faststart is what makes ffmpeg print the moov-atom message handled in
        ' FF_ERROR_DATA_RECEIVED.
        If MOVIE(J).OUTPUT.CONTAINER = O_CONTAINER.MP4 And MOVIE(J).OUTPUT.MP4_FAST_START Then CLI_06_OUTPUT = " -movflags faststart "
        ' The output path comes last and is quoted so that paths with spaces stay one argument.
        Return CLI_06_OUTPUT + Chr(34) + Path.Combine(MOVIE(J).OUTPUT.FOLDER, MOVIE(J).OUTPUT.FILE) + Chr(34)

    End Function

End Module
