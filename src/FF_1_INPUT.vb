' Turns each path queued in InputFileList into a job row by running ffprobe on a background worker
' and reading its JSON output. Input_Start starts a flashing border on the file or folder button
' and then the worker. DoWork returns ffprobe's text, and RunWorkerCompleted checks it,
' deserializes it into FF_JSON, and either rejects the file or passes it to Input_Parse and then
' Input_Display. Input_Display ends by calling Input_Next, which drops the head of InputFileList
' and calls Input_Start again, so files are probed one after another until the list is empty. The
' shared state is the JOB array with its index J, InputFileList, and BOX4_MODE, which picks the
' flashing button and decides whether rejections show a message or are skipped silently.
Imports System.ComponentModel
Imports System.IO
Imports System.Text.Encoding
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports System.Windows.Threading
Imports System.Web.Script.Serialization

''' <summary>
''' Only the worker, the flash timer and its Random are held here; the jobs, J, InputFileList and
''' BOX4_MODE it works on are shared with the rest of the program.
''' </summary>
Module FF_1_INPUT

#Region "Variables"
    '
    'BACKGROUND STUFF
    Public WithEvents FF_INPUT As BackgroundWorker
    '
    'USED FOR THE FLASHING BORDERS ON INPUT MODE BUTTONS
    Private ReadOnly T_FLASH As New DispatcherTimer()
    ''' <summary>
    ''' One Random instance is kept for the module, so successive ticks draw from a single sequence
    ''' instead of reseeding on each tick.
    ''' </summary>
    Private ReadOnly T_RANDOM As New Random()
    '
#End Region

#Region "BACKGROUND & MODE BUTTONS"
    '
    Public Sub Input_Start()
        '
        'START INPUT MODE BUTTON(S) FLASHING BORDER EFFECT
        Input_Start_Flasher()
        '
        'NEW BACKGROUND WORKER TO GET MEDIA FILE INFORMATION
        FF_INPUT = New BackgroundWorker() With {.WorkerSupportsCancellation = False}
        ' Assigning a new worker to the WithEvents field detaches the Handles-bound DoWork and
        ' RunWorkerCompleted handlers from the previous worker and attaches them to this one, so
        ' each file gets a fresh worker. RunWorkerAsync runs DoWork on a pool thread and raises
        ' RunWorkerCompleted through the caller's synchronization context, which lets the
        ' completion handler touch the window.
        FF_INPUT.RunWorkerAsync()
        '
    End Sub
    '
    Private Sub Input_Start_Flasher()
        '
        'BUTTON BORDER FLASHER
        AddHandler T_FLASH.Tick, AddressOf T_FLASH_Tick
        ' The handler is added on each start and removed once in Input_Stop_Flasher, so every
        ' Input_Start must be paired with exactly one stop, or the tick would run more than once
        ' per interval. At 50 ms the border changes colour about twenty times a second.
        T_FLASH.Interval = TimeSpan.FromMilliseconds(50)
        T_FLASH.Start()
        '
    End Sub
    '
    Public Sub Input_Stop_Flasher()
        '
        'BUTTON BORDER STOP
        T_FLASH.Stop()
        ' Removing the handler lets the next Input_Start add it again without doubling it. The
        ' brush is then reset, because the last tick left a random colour on the button.
        RemoveHandler T_FLASH.Tick, AddressOf T_FLASH_Tick
        '
        'RESET BUTTON BORDER BRUSH
        Select Case BOX4_MODE
            ' Only the button for the current mode is reset, and in mode NONE neither is touched.
            ' BOX4_MODE must therefore still hold FILE or FOLDER when this runs, which is why
            ' RunWorkerCompleted calls this before changing the mode.
            Case B4_MODE.FILE
                CType(Application.Current.MainWindow, MainWindow).BUTTON_FILE.BorderBrush = Brushes.DodgerBlue
            Case B4_MODE.FOLDER
                CType(Application.Current.MainWindow, MainWindow).BUTTON_FOLDER.BorderBrush = Brushes.DodgerBlue
        End Select
        '
    End Sub
    '
    Private Sub T_FLASH_Tick(obj As Object, e As EventArgs)
        '
        Dim tR = T_RANDOM.Next(10, 200) : Dim tG = T_RANDOM.Next(10, 200) : Dim tB = T_RANDOM.Next(10, 200)
        ' Random.Next(10, 200) returns 10 through 199, so each channel fits in a byte and stays
        ' away from both black and full brightness; for example, 150, 40, 190 gives a purple
        ' border. A new brush is built on every tick.
        Dim sB As New SolidColorBrush(Color.FromRgb(tR, tG, tB))
        '
        Select Case BOX4_MODE
            ' This is the same mode switch as in Input_Stop_Flasher, so the flashing and the reset
            ' always land on the same button.
            Case B4_MODE.FILE
                CType(Application.Current.MainWindow, MainWindow).BUTTON_FILE.BorderBrush = sB
            Case B4_MODE.FOLDER
                CType(Application.Current.MainWindow, MainWindow).BUTTON_FOLDER.BorderBrush = sB
        End Select
        '
    End Sub
    '
#End Region

#Region "FF_INPUT"
    '
    Private Sub FF_INPUT_DoWork(sender As Object, e As DoWorkEventArgs) Handles FF_INPUT.DoWork
        '
        Using nP = New Process()
            '
            'INSTRUCTION STUFF
            nP.StartInfo.WorkingDirectory = My.Application.Info.DirectoryPath
            ' ffprobe is started with the application's folder as the working directory and is
            ' named by a path under bin, so the executable has to sit in that subfolder next to
            ' the program.
            nP.StartInfo.FileName = "bin" & Path.DirectorySeparatorChar & "ffprobe.exe"
            '
            'ASSEMBLE FFPROBE COMMAND
            Dim command As String = String.Format(
                "-hide_banner {0} {1}{2}{3} -i ""{4}""",
                "-print_format json -show_format -show_entries",
                "format=nb_streams,nb_programs,format_name,duration,size:",
                "stream=index,codec_name,codec_type,codec_long_name,profile,level,width,height,sample_aspect_ratio,display_aspect_ratio,r_frame_rate,sample_rate,channels,channel_layout,bit_rate:",
                "stream_tags=language,title:stream_disposition=default,forced",
                Path.Combine(Path.GetDirectoryName(InputFileList(0)), Path.GetFileName(InputFileList(0))))
            ' The format string joins {1}{2}{3} with no spaces, so the entry lists become one
            ' colon-separated -show_entries argument: -hide_banner -print_format json -show_format
            ' -show_entries
            ' format=...:stream=...:stream_tags=language,title:stream_disposition=default,forced
            ' -i "D:\clips\a b.mkv". The quotes keep a path with spaces as one argument. Only
            ' InputFileList(0) is probed, and Input_Next removes it afterwards.
            nP.StartInfo.Arguments = command
            '
            'BEHAVE
            nP.StartInfo.UseShellExecute = False                                    'REQUIRED TO REDIRECT OUTPUT TO STREAMWRITER OR ERRORS
            nP.StartInfo.CreateNoWindow = True                                      'DOESN'T REALLY MATTER BUT WHATEVER
            '
            'REDIRECT OUTPUT TO STREAMWRITER
            nP.StartInfo.RedirectStandardOutput = True                              'REQUIRED TO REDIRECT OUTPUT TO STREAMWRITER
            ' UTF-8 decoding keeps non-ASCII titles and paths in the JSON intact. Standard output
            ' is read to its end before WaitForExit, so the child never blocks on a full pipe. The
            ' read returns only when ffprobe closes its output, so the five-second wait covers
            ' just its shutdown.
            nP.StartInfo.StandardOutputEncoding = UTF8                              'KILL ENCODING MESSAGES!
            '
            'START PROCESS
            nP.Start()
            '
            'PROCESS PRIORITY
            nP.PriorityClass = ProcessPriorityClass.Normal
            '
            'RESULT
            e.Result = nP.StandardOutput.ReadToEnd()
            '
            'WAIT FOR PROCESS TO EXIT
            nP.WaitForExit(5000)
            '
        End Using

        '
    End Sub
    '
    Private Sub FF_INPUT_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles FF_INPUT.RunWorkerCompleted
        '
        Try
            '
            'INTERNAL->STOP THE INPUT BUTTON BORDER FLASHING EFFECT
            Input_Stop_Flasher()
            '
            'CHECK IF WE HAD AN ERROR
            If Check_Worker(e) Then
                ' In folder mode the failed file is skipped as a rejected one is, and Input_Next
                ' probes the rest and enables the jobs at the end.
                If FF_INPUT IsNot Nothing Then FF_INPUT.Dispose()  'REMOVE ITEMS FROM MEMORY WHILE BACKGROUND WORKERS IS NOTHING AND CANNOT BE DISPOSED
                If BOX4_MODE = B4_MODE.FOLDER Then Input_Next() : Exit Sub
                ' Outside folder mode the run ends here with mode NONE. Input_Next is not called
                ' on this branch, so the failed path is not removed from InputFileList here.
                BOX4_MODE = B4_MODE.NONE
                Exit Sub
            End If
            '
            'JSON->DESERIALIZE
            Dim JSON_SERIALIZER As New JavaScriptSerializer()
            ' e.Result holds the string set in DoWork. The serializer maps the JSON objects onto
            ' FF_JSON members by name, and malformed text throws into the Catch below.
            Dim JSON_RESULT As New FF_JSON
            '
            JSON_RESULT = JSON_SERIALIZER.Deserialize(Of FF_JSON)(e.Result.ToString())
            '
            'CHECK IF THE INPUT DATA IS VALID
            If Check_Input(JSON_RESULT) Then
                If FF_INPUT IsNot Nothing Then FF_INPUT.Dispose()  'REMOVE ITEMS FROM MEMORY WHILE BACKGROUND WORKERS IS NOTHING AND CANNOT BE DISPOSED
                If JSON_SERIALIZER IsNot Nothing Then JSON_SERIALIZER = Nothing
                If JSON_RESULT IsNot Nothing Then JSON_RESULT = Nothing
                ' Check_Input returns True to reject. In folder mode it has shown no message, so
                ' the file is dropped silently and Input_Next probes the next one. In file mode
                ' the run ends with mode NONE and no job is created.
                Select Case BOX4_MODE
                    Case B4_MODE.FOLDER
                        Input_Next()
                    Case Else
                        BOX4_MODE = B4_MODE.NONE
                End Select
                Exit Sub
            End If
            '
            'INPUT -> PROCESS
            Input_Parse(JSON_RESULT)
            '
            'INPUT -> DISPLAY
            Input_Display()
            '
            'REMOVE ITEMS FROM MEMORY
            If FF_INPUT IsNot Nothing Then FF_INPUT.Dispose()  'REMOVE ITEMS FROM MEMORY WHILE BACKGROUND WORKERS IS NOTHING AND CANNOT BE DISPOSED
            If JSON_SERIALIZER IsNot Nothing Then JSON_SERIALIZER = Nothing
            If JSON_RESULT IsNot Nothing Then JSON_RESULT = Nothing
            '
        Catch ex As Exception
            '
            'USER INTERFACE -> NOTIFY USER OF ERROR
            Dim _WINDOW As New _Message With {.Owner = Application.Current.MainWindow,
                                              .Opacity = 0}
            '
            _WINDOW.MessageProgrammingError(ex.Message)
            ' ShowDialog blocks until the user closes the message, so the reset below runs only
            ' after that.
            _WINDOW.ShowDialog()
            '
            'REMOVE ITEMS FROM MEMORY
            If FF_INPUT IsNot Nothing Then FF_INPUT.Dispose()
            '
            'RESET BUTTON CONTENT
            CType(Application.Current.MainWindow, MainWindow).BUTTON_FOLDER_VALUE.Text = $"FOLDER"
            CType(Application.Current.MainWindow, MainWindow).BUTTON_START_IMAGE.Source = New BitmapImage(New Uri("/BOX4;component/Resources/main_start.png", UriKind.RelativeOrAbsolute))
            CType(Application.Current.MainWindow, MainWindow).BUTTON_START_TEXT.Text = "START"
            '
            'REMOVE CONTENT OF LISTBOX_JOBS
            CType(Application.Current.MainWindow, MainWindow).LISTBOX_JOBS.Items.Clear()
            ' Clearing InputFileList ends the probing, since Input_Next is never reached from this
            ' path. Clearing the list box removes every job row shown, not only the current one.
            InputFileList.Clear()

            '
            'SET MODE TO NONE TO RESET START BUTTON ETC
            BOX4_MODE = B4_MODE.NONE

            '
        End Try
        '
    End Sub
    '
    Private Function Check_Worker(ByVal e As RunWorkerCompletedEventArgs) As Boolean
        '
        'NO ERROR = FALSE
        '
        'CHECK BACKGROUND WORKER DIDN'T ERROR
        If e.Error IsNot Nothing Then
            '
            'NOTIFY OF ERROR -> WAIT FOR USER TO PRESS BUTTON
            Dim _WINDOW As New _Message With {.Owner = Application.Current.MainWindow,
                                              .Opacity = 0}
            '
            _WINDOW.MessageWorkerError(e.Error.Message)
            ' Returns True when the worker failed. An exception thrown in DoWork arrives in
            ' e.Error, and a worker that finished without setting e.Result leaves it Nothing. Each
            ' case shows its own modal message. e.Error is tested first because reading e.Result
            ' after an error rethrows that error.
            _WINDOW.ShowDialog()
            '
            'ERROR
            Return True
            '
        ElseIf e.Result Is Nothing Then
            '
            'NOTIFY OF ERROR -> WAIT FOR USER TO PRESS BUTTON
            Dim _WINDOW As New _Message With {.Owner = Application.Current.MainWindow,
                                              .Opacity = 0}
            '
            _WINDOW.MessageWorkerNothing()
            ' Empty ffprobe output is still a non-Nothing string, so this branch is reached only
            ' when DoWork did not assign e.Result.
            _WINDOW.ShowDialog()
            '
            'ERROR
            Return True
            '
        Else
            '
            'NO ERROR
            Return False
            '
        End If
        '
    End Function
    '
    Private Function Check_Input(ByVal FF As FF_JSON) As Boolean
        '
        'GOT FORMAT INFORMATION?
        If FF.format Is Nothing Then
            ' Returns True to reject and False to accept. The checks run in order: format block
            ' present, at least one stream, no programs, duration over 3 seconds, container listed
            ' in ValidFormat, and at least one video stream with a codec in ValidVideo. The first
            ' failure returns. Messages appear only outside folder mode, so a folder scan skips
            ' bad files without a dialog for each.
            If BOX4_MODE <> B4_MODE.FOLDER Then
                Dim _WINDOW As New _Message With {.Owner = Application.Current.MainWindow,
                                                  .Opacity = 0}
                _WINDOW.MessageFormatNothing()
                _WINDOW.ShowDialog()
            End If
            Return True
        End If
        '
        'GOT STREAMS?
        If FF.format.nb_streams = 0 Then
            ' nb_streams comes from the format block, so a file whose format reports zero streams
            ' is rejected even before the stream list is looked at.
            If BOX4_MODE <> B4_MODE.FOLDER Then
                Dim _WINDOW As New _Message With {.Owner = Application.Current.MainWindow,
                                                  .Opacity = 0}
                _WINDOW.MessageFormatStreams()
                _WINDOW.ShowDialog()
            End If
            Return True
        End If
        '
        'GOT PROGRAMS?
        If FF.format.nb_programs <> 0 Then
            ' Any nonzero program count rejects the file.
            If BOX4_MODE <> B4_MODE.FOLDER Then
                Dim _WINDOW As New _Message With {.Owner = Application.Current.MainWindow,
                                                  .Opacity = 0}
                _WINDOW.MessageFormatPrograms()
                _WINDOW.ShowDialog()
            End If
            Return True
        End If
        '
        'VALID DURATION?
        If CInt(FF.format.duration) <= 3 Then
            ' CInt rounds the duration string to the nearest whole second. "3.4" becomes 3 and is
            ' rejected, "3.6" becomes 4 and passes, and a missing duration converts to 0 and is
            ' rejected.
            If BOX4_MODE <> B4_MODE.FOLDER Then
                Dim _WINDOW As New _Message With {.Owner = Application.Current.MainWindow,
                                                  .Opacity = 0}
                _WINDOW.MessageFormatDuration()
                _WINDOW.ShowDialog()
            End If
            Return True
        End If
        '
        'CONTENT IS IN A VALID FORMAT?
        If Not ValidFormat.Contains(FF.format.format_name.ToLower()) Then
            ' The whole lowercased format_name must be an entry of ValidFormat, so a
            ' comma-separated name such as "matroska,webm" passes only if it is listed in exactly
            ' that form.
            If BOX4_MODE <> B4_MODE.FOLDER Then
                Dim _WINDOW As New _Message With {.Owner = Application.Current.MainWindow,
                                                  .Opacity = 0}
                _WINDOW.MessageFormatCodec()
                _WINDOW.ShowDialog()
            End If
            Return True
        End If
        '
        'CONTENT HAS AT LEAST 1 VALID VIDEO
        Dim HAS_AT_LEAST_ONE_VALID_VIDEO As Integer = 0
        ' Counts streams that are video and use a codec in ValidVideo. codec_type is lowercased
        ' with ToLower and codec_name with LCase, so both lists are matched in lower case.
        For Each ST As Stream In FF.streams
            If String.Equals(ST.codec_type.ToLower(), "video") AndAlso ValidVideo.Contains(LCase(ST.codec_name)) Then HAS_AT_LEAST_ONE_VALID_VIDEO += 1
        Next
        '
        If HAS_AT_LEAST_ONE_VALID_VIDEO = 0 Then
            If BOX4_MODE <> B4_MODE.FOLDER Then
                Dim _WINDOW As New _Message With {.Owner = Application.Current.MainWindow,
                                                  .Opacity = 0}
                _WINDOW.MessageVideoCodec()
                _WINDOW.ShowDialog()
            End If
            Return True
        End If
        '
        Return False
        '
    End Function
    '
    Private Sub Input_Parse(ByVal FF As FF_JSON)
        '
        'CREATE NEW JOB SLOT IN ORDER TO PARSE DATA -> UNIQUE IDENTIFIER
        J += 1
        '
        '
        '
        'REDIM PRESERVE ITEMS ARRAY -> CREATE NEW J SLOT
        ReDim Preserve JOB(J)
        '
        '
        '
        'CREATE NEW JOB CLASS IN NEW ARRAY ITEM LOCATION
        JOB(J) = New _Job With {.Tag = J, .Enabled = True, .Profile = UCP.Profile_Selected, .IsEnabled = False}
        '
        '
        '
        'JOB->INPUT->FILENAME->FULL PATH
        With JOB(J)
            '
            .Input.File = Path.GetFileName(InputFileList(0))
            ' Before this point, J was advanced and the array grown with ReDim Preserve, so JOB(J)
            ' is a new slot after all earlier jobs. The job starts with IsEnabled False and stays
            ' locked until Input_Next enables every job at the end of the batch. Input and output
            ' names both come from the head of InputFileList.
            .Input.Folder = Path.GetDirectoryName(InputFileList(0))
            '
            'PROFILE DEFAULTS
            Select Case .Profile
                ' Only MKV and MP4 set an extension; any other profile keeps whatever
                ' File_Extension the new _Job holds.
                Case UC_PROFILES.PROFILE.MKV
                    .Output.File_Extension = ".mkv"
                Case UC_PROFILES.PROFILE.MP4
                    .Output.File_Extension = ".mp4"
            End Select

            ' ChangeExtension replaces only the last extension: "show.s01.avi" under MP4 becomes
            ' "show.s01.mp4". If the input already has the target extension and the output folder
            ' matches the input folder, Input_Display disables the job.
            .Output.File = Path.ChangeExtension(Path.GetFileName(.Input.File), .Output.File_Extension)
            .Output.Folder = CHECK_FOLDER_EXITS(UCS.Settings_Output_Folder)
            '
            '
        End With
        '
        'JOB->INPUT->FORMAT
        With JOB(J).InputFormat
            '
            'DEFAULTS ARE FOR SAFETY!
            .Streams = 0
            ' These placeholders remain only where the probe lacks a value. Streams and Programs
            ' are overwritten unconditionally just below.
            .Programs = 1
            .Name = String.Empty
            .Duration = 1
            .DurationText = String.Empty
            .FileSize = 1
            .Title = $"(Untitled)"
            .TitleOriginal = $"(Untitled)"
            .Encoder = String.Empty
            .Creation = String.Empty
            '
            .Streams = FF.format.nb_streams
            .Programs = FF.format.nb_programs
            '
            If Not String.IsNullOrWhiteSpace(FF.format.format_name) Then
                .Name = FF.format.format_name.ToLower()
            End If
            '
            If Not String.IsNullOrWhiteSpace(FF.format.size) Then
                ' Size arrives in bytes as a string and is stored in whole MiB, rounded by CInt:
                ' "734003200" / 1048576 gives 700.
                .FileSize = CInt(CDbl(FF.format.size) / (1024 * 1024))
            End If
            '
            If Not String.IsNullOrWhiteSpace(FF.format.duration) Then
                ' Duration is rounded to whole seconds, then formatted by adding it to the zero
                ' date: 5400.2 gives 5400 and "1:30:00". The H pattern shows only the hour of the
                ' day, so 90000 seconds shows as "1:00:00".
                .Duration = CInt(FF.format.duration)
                .DurationText = New Date().AddSeconds(.Duration).ToString("H:mm:ss")
            End If
            '
            'FF.format.tags CAN BE NULL
            If Not FF.format.tags Is Nothing Then
                '
                'JOB->INPUT->FORMAT->TAGS->TITLE
                If Not String.IsNullOrWhiteSpace(FF.format.tags.title) Then
                    .Title = FF.format.tags.title
                End If
                If Not String.IsNullOrWhiteSpace(FF.format.tags.encoder) Then
                    .Encoder = FF.format.tags.encoder
                End If
                If Not String.IsNullOrWhiteSpace(FF.format.tags.creation_time) Then
                    .Creation = FF.format.tags.creation_time
                End If
                ' TitleOriginal copies Title only when tags exist; otherwise both keep
                ' "(Untitled)".
                .TitleOriginal = .Title
                '
            End If
            '
        End With
        '
        'JOB->INPUT->TRACKS
        For i As Integer = 0 To FF.streams.Count - 1
            ' Streams are sorted by type. Other types, such as data streams, match no Case and are
            ' ignored.
            Select Case FF.streams(i).codec_type.ToLower()
                Case "video"
                    ' TrackVideo is a single record, so each accepted video stream overwrites it
                    ' and the job keeps the last valid one in stream order.
                    If Not ValidVideo.Contains(LCase(FF.streams(i).codec_name)) Then Continue For
                    'JOB->INPUT->TRACKS->VIDEO
                    With JOB(J).TrackVideo
                        ''JOB->INPUT->TRACKS->VIDEO->TURN IT ON
                        .Stream = 0                 '(INTEGER.REQUIRED)
                        .Codec = String.Empty       '(STRING.REQUIRED)
                        .CodecLong = String.Empty   '(STRING.OPTIONAL)
                        .Profile = String.Empty     '(STRING.OPTIONAL)
                        .Level = 0                  '(INTEGER.MAY NOT BE PRESENT)
                        .Width = 1                  '(INTEGER.REQUIRED)
                        .Height = 1                 '(INTEGER.REQUIRED)
                        .SAR = String.Empty         '(STRING.REQUIRED)
                        .DAR = String.Empty         '(STRING.REQUIRED)
                        .FPSText = String.Empty            '(STRING.REQUIRED)
                        ''
                        ''JOB->INPUT->TRACKS->VIDEO->VALUE
                        .Stream = FF.streams(i).index
                        '
                        If Not String.IsNullOrWhiteSpace(FF.streams(i).codec_name) Then .Codec = FF.streams(i).codec_name.ToLower()
                        If Not String.IsNullOrWhiteSpace(FF.streams(i).codec_long_name) Then .CodecLong = FF.streams(i).codec_long_name
                        If Not String.IsNullOrWhiteSpace(FF.streams(i).profile) Then .Profile = FF.streams(i).profile
                        .Level = FF.streams(i).level
                        .Width = FF.streams(i).width
                        .Height = FF.streams(i).height
                        If Not String.IsNullOrWhiteSpace(FF.streams(i).sample_aspect_ratio) Then .SAR = FF.streams(i).sample_aspect_ratio
                        If Not String.IsNullOrWhiteSpace(FF.streams(i).display_aspect_ratio) Then .DAR = FF.streams(i).display_aspect_ratio
                        If Not String.IsNullOrWhiteSpace(FF.streams(i).r_frame_rate) Then .FPSText = FF.streams(i).r_frame_rate
                        'PROFILE FIXER
                        .Profile = AmendVideoProfile(.Profile)
                        ' FPS is derived from the numerator/denominator text, so FPSText must be
                        ' filled before this call.
                        .FPS = AmendVideoFrameRate(.FPSText)
                        '
                    End With
                    '
                Case "audio"
                    '
                    'MAXIMUM NUMBER OF AUDIO & SUB TRACKS IS 16 - AVOIDS DOUBLE DIGIT TRACK INDEX ISSUES
                    If JOB(J).TrackAudio.Count >= 16 Then Continue For
                    ' The limit of 16 matches the sixteen buttons A01 to A16 in
                    ' Input_Display_Audio, so a track position never runs past the button array.
                    ' The count check comes before the codec check, so once 16 tracks are kept,
                    ' later valid tracks are dropped.
                    If Not ValidAudio.Contains(LCase(FF.streams(i).codec_name)) Then Continue For
                    'JOB->INPUT->TRACKS->AUDIO
                    '
                    'NEW ITEM
                    Dim _AUDIO_ITEM As New _Audio With {.ID = J, .Tag = JOB(J).TrackAudio.Count}
                    '
                    'AMEND NEW INSTANCE WITH DATA
                    With _AUDIO_ITEM
                        '
                        'JOB->INPUT->TRACKS->AUDIO->TURN IT ON
                        .Input.Enabled = False      'TURN IT ON?
                        'JOB->INPUT->TRACKS->AUDIO->SCAN
                        .Input.Stream = 0           'INTEGER.REQUIRED
                        .Input.Codec = String.Empty           'STRING.REQUIRED'
                        .Input.Frequency = String.Empty       'STRING.OPTIONAL
                        .Input.Channels = 0         'INTEGER.REQUIRED
                        .Input.MultiChannel = False 'STRING.BOOLEAN'
                        .Input.Mp4Compatible = False 'STRING.BOOLEAN'
                        .Input.ChannelLayout = String.Empty   'STRING.OPTIONAL.POSSIBLY CRAPPY
                        .Input.Bitrate = 1          'INTEGER.OPTIONAL
                        .Input.Language = "und"        'DEFAULT LANGUAGE
                        .Input.Title = String.Empty           'STRING.OPTIONAL
                        .Input.DispositionDefault = False
                        .Input.DispositionDefaultOriginal = False
                        '
                        'REMAKES THING->WAY EASIER->BETTER->TO CHECK IF OUT
                        .Input.Stream = FF.streams(i).index          'INTEGER.REQUIRED
                        'JOB->INPUT->TRACKS->AUDIO->VALUE
                        If Not String.IsNullOrWhiteSpace(FF.streams(i).codec_name) Then .Input.Codec = FF.streams(i).codec_name.ToLower()        'STRING.REQUIRED
                        ' The sample rate stays a string, exactly as probed, for example "48000".
                        If Not String.IsNullOrWhiteSpace(FF.streams(i).sample_rate) Then .Input.Frequency = FF.streams(i).sample_rate   'STRING.OPTIONAL
                        .Input.Channels = FF.streams(i).channels    'INTEGER.REQUIRED
                        If Not String.IsNullOrWhiteSpace(FF.streams(i).channel_layout) Then .Input.ChannelLayout = FF.streams(i).channel_layout        'STRING.OPTIONAL.POSSIBLY CRAPPY
                        ' Bit rate arrives in bits per second and is kept in kilobits: "192000"
                        ' becomes 192, and "127999" rounds to 128.
                        If Not String.IsNullOrWhiteSpace(FF.streams(i).bit_rate) Then .Input.Bitrate = CInt(CDbl(FF.streams(i).bit_rate) / 1000) 'INTEGER. CONVERTED TO BIT->KILOBIT
                        'STREAM TAGS CAN BE NULL
                        If Not FF.streams(i).tags Is Nothing Then
                            ' Audio language is kept exactly as ffprobe gives it, while subtitle
                            ' language is lowercased. Input_Display compares both case-sensitively
                            ' against the chosen dictLanguage key.
                            If Not String.IsNullOrWhiteSpace(FF.streams(i).tags.language) Then .Input.Language = FF.streams(i).tags.language         'STRING.OPTIONAL
                            If Not String.IsNullOrWhiteSpace(FF.streams(i).tags.title) Then .Input.Title = FF.streams(i).tags.title            'STRING.OPTIONAL
                        End If
                        If Not FF.streams(i).disposition Is Nothing Then
                            ' Disposition flags are 0 or 1 in the JSON. The Original field keeps
                            ' the probed value beside the editable one.
                            If FF.streams(i).disposition.[default] = 1 Then
                                .Input.DispositionDefault = True
                                .Input.DispositionDefaultOriginal = True
                            End If
                        End If
                        ' More than two channels counts as multichannel: a 6-channel track sets
                        ' it, stereo does not. Input_Display_Audio uses this flag to redirect a
                        ' 5.1 output setting for sources of two channels or fewer.
                        If .Input.Channels > 2 Then .Input.MultiChannel = True
                        ' This test runs after Codec has been lowercased. Input_Display_Audio uses
                        ' the result to decide whether a copied track may stay a copy in an MP4
                        ' job.
                        .Input.Mp4Compatible = ValidAudioMp4.Contains(.Input.Codec)
                        '
                    End With
                    'JOB->INPUT->TRACKS->AUDIO->ADD
                    JOB(J).TrackAudio.Add(_AUDIO_ITEM)
                    '
                Case "subtitle"
                    ' Same limit of 16 as for audio, matching the buttons S01 to S16.
                    If JOB(J).TrackSubtitle.Count >= 16 Then Continue For
                    If Not ValidSubtitle.Contains(LCase(FF.streams(i).codec_name)) Then Continue For
                    'JOB->INPUT->TRACKS->SUBTITLE
                    '
                    'NEW ITEM
                    Dim _SUBTITLE_ITEM As New _Subtitle With {.ID = J, .Tag = JOB(J).TrackSubtitle.Count}
                    '
                    'AMEND NEW INSTANCE WITH DATA
                    With _SUBTITLE_ITEM
                        '
                        'JOB->INPUT->TRACKS->SUBTITLE->TURN IT ON
                        .Input.Enabled = False
                        'JOB->INPUT->TRACKS->SUBTITLE->SCAN
                        .Input.Stream = 0                   'INTEGER.REQUIRED
                        .Input.Codec = String.Empty                  'STRING.REQUIRED
                        .Input.CodecLong = String.Empty              'STRING.REQUIRED
                        .Input.CodecDisplay = String.Empty
                        .Input.Language = "und"              'LANGUAGE DEFAULT
                        .Input.Title = String.Empty                 'STRING.OPTIONAL
                        .Input.Bitmap = True
                        .Input.Imported = False
                        .Input.ImportedMap = 0
                        .Input.ImportedPath = String.Empty
                        .Input.DispositionDefault = False
                        .Input.DispositionDefaultOriginal = False
                        .Input.DispositionForced = False
                        .Input.DispositionForcedOriginal = False
                        '
                        'REMAKES THING->WAY EASIER->BETTER->TO CHECK IF OUT
                        'JOB->INPUT->TRACKS->SUBTITLE->VALUE
                        .Input.Stream = FF.streams(i).index         'INTEGER.REQUIRED
                        If Not String.IsNullOrWhiteSpace(FF.streams(i).codec_name) Then .Input.Codec = FF.streams(i).codec_name.ToLower()          'STRING.REQUIRED
                        If Not String.IsNullOrWhiteSpace(FF.streams(i).codec_long_name) Then .Input.CodecLong = FF.streams(i).codec_long_name    'STRING.REQUIRED
                        'STREAM TAGS CAN BE NULL
                        If Not FF.streams(i).tags Is Nothing Then
                            ' Subtitle languages are lowercased here, unlike audio, before the
                            ' case-sensitive language match in Input_Display_Subtitle.
                            If Not String.IsNullOrWhiteSpace(FF.streams(i).tags.language) Then .Input.Language = FF.streams(i).tags.language.ToLower()     'STRING.OPTIONAL
                        End If
                        'JOB->INPUT->TRACKS->SUBTITLE->DISPOSITION
                        If Not FF.streams(i).disposition Is Nothing Then
                            If FF.streams(i).disposition.[default] = 1 Then
                                .Input.DispositionDefault = True
                                .Input.DispositionDefaultOriginal = True
                            End If
                            ' The forced flag is kept separately from the default flag;
                            ' Input_Display_Subtitle enables the first forced track it finds.
                            If FF.streams(i).disposition.forced = 1 Then
                                .Input.DispositionForced = True
                                .Input.DispositionForcedOriginal = True
                            End If
                        End If
                        ' CodecDisplay holds a short label; codecs not listed in AmendSubtitleText
                        ' get an empty label.
                        .Input.CodecDisplay = AmendSubtitleText(.Input.Codec)
                        ' Any codec not in ValidSubtitleText counts as bitmap, and bitmap tracks
                        ' are switched off for MP4 jobs in Input_Display_Subtitle.
                        .Input.Bitmap = Not ValidSubtitleText.Contains(.Input.Codec)
                        '
                    End With
                    'JOB->INPUT->TRACKS->SUBTITLE->ADD
                    JOB(J).TrackSubtitle.Add(_SUBTITLE_ITEM)
                    '
                Case "attachment"
                    ' Attachments have no cap and no buttons. Only codecs in ValidAttachment are
                    ' kept, with their stream index and lowercased codec.
                    If Not ValidAttachment.Contains(LCase(FF.streams(i).codec_name)) Then Continue For
                    'JOB->INPUT->TRACKS->ATTACHMENTS
                    'CREATE NEW ITEM
                    Dim _ATTACHMENT_ITEM = New _Job._Attachment
                    With _ATTACHMENT_ITEM
                        '
                        'JOB->INPUT->TRACKS->ATTACHMENT->VALUE
                        .Stream = 0         'INTEGER.REQUIRED
                        .Codec = String.Empty        'STRING.REQUIRED
                        .Stream = FF.streams(i).index         'INTEGER.REQUIRED
                        If Not String.IsNullOrWhiteSpace(FF.streams(i).codec_name) Then .Codec = FF.streams(i).codec_name.ToLower()          'STRING.REQUIRED
                        '
                    End With
                    'ADD TO VALID INPUT LIST
                    JOB(J).TrackAttachment.Add(_ATTACHMENT_ITEM)
                    '
                    '
            End Select
        Next
        '
    End Sub
    '
    Private Function AmendVideoProfile(ByVal Profile As String) As String
        '
        Select Case Profile
            ' Maps "Constrained Baseline" to "Baseline". Every other profile string passes through
            ' unchanged, and the match is case-sensitive.
            Case "Constrained Baseline"
                '
                Return "Baseline"
                '
            Case Else
                '
                Return Profile
                '
        End Select
        '
    End Function
    '
    Private Function AmendVideoFrameRate(ByVal FPS As String) As Single
        '
        'FRAME RATE IS GIVEN AS NUMERATOR/DENOMINATOR
        '
        Dim FPS_ARRAY() As String = FPS.Split(New Char() {"/"c}, StringSplitOptions.RemoveEmptyEntries)
        ' Splits "num/den" and divides as Single: "24000/1001" gives about 23.976 and "25/1" gives
        ' 25. "0/0" yields NaN rather than an error, while text without a slash leaves one
        ' element, so indexing the second element throws into the Catch of RunWorkerCompleted.
        Return Single.Parse(FPS_ARRAY(0)) / Single.Parse(FPS_ARRAY(1))
        '
    End Function
    '
    Private Function AmendSubtitleText(ByVal Codec As String) As String
        '
        Select Case Codec
            '
            'SEE https://en.wikipedia.org/wiki/Subtitle#Subtitle_formats
            Case "subrip", "ass", "mov_text", "webvtt"
                ' Text subtitle formats keep their codec name, the three bitmap codecs map to
                ' shorter labels, and any other codec gets an empty label.
                Return Codec
            Case "dvd_subtitle"
                Return "dvd"
            Case "dvb_subtitle"
                Return "dvb"
            Case "hdmv_pgs_subtitle"
                Return "blu-ray"
            Case Else
                Return String.Empty
        End Select
        '
    End Function
    '
    Private Sub Input_Display()
        '
        'CONST
        Const DISABLED_JOB As Boolean = True
        '
        'BANNER NUMBER SHOULD BE J + 1 -> J = INTERNAL USE AND DISPLAY(J)?
        JOB(J).JOB_NUMBER.Content = $"{(J + 1):00}"
        '
        With JOB(J)
            '
            'JOB->INPUT->FILENAME
            .PATH_INPUT_FILE.Foreground = Brushes.LightGray
            ' Fills the row for JOB(J), applies the default track choices, adds the row to
            ' LISTBOX_JOBS and then calls Input_Next, so displaying a job is what moves the batch
            ' on to the next file. The banner number is J + 1 in two digits, so J = 0 shows "01".
            .PATH_INPUT_FOLDER.Foreground = Brushes.Gray
            .PATH_INPUT_FILE.Text = .Input.File
            .PATH_INPUT_FOLDER.Text = CHECK_FOLDER_DISPLAY(.Input.Folder)
            '
            'JOB->OUTPUT->IF SAME AS INPUT THEN DISABLE
            Select Case String.Equals(Path.Combine(.Output.Folder, .Output.File).ToLower(), Path.Combine(.Input.Folder, .Input.File).ToLower())
                ' Both paths are lowercased before comparing, so "C:\A\x.mkv" and "c:\a\X.MKV"
                ' count as equal, and the job is disabled with the message below.
                Case Is = DISABLED_JOB
                    '
                    .Enabled = False
                    .JOB_ENABLED_DISABLED.Fill = Brushes.Crimson
                    .PATH_OUTPUT_FILE.Foreground = Brushes.Crimson
                    .PATH_OUTPUT_FILE.Text = $"This current job has been intentionally disabled."
                    .PATH_OUTPUT_FOLDER.Text = $"Your input and output path, including file and extension, are the same - please change!"
                    '
                Case Else
                    '
                    .Enabled = True
                    ' An enabled job shows its output name and folder, with the folder passed
                    ' through CHECK_FOLDER_DISPLAY like the input folder.
                    .JOB_ENABLED_DISABLED.Fill = Brushes.MediumSeaGreen
                    .PATH_OUTPUT_FILE.Foreground = Brushes.LightGray
                    .PATH_OUTPUT_FILE.Text = .Output.File
                    .PATH_OUTPUT_FOLDER.Text = CHECK_FOLDER_DISPLAY(.Output.Folder)
                    '
            End Select
            '
        End With
        '
        'JOB->AUDIO AND SUBTITLE
        Input_Display_Audio()
        ' Both calls use JOB(J).Profile and the user settings to decide which tracks start enabled
        ' and how their buttons are coloured.
        Input_Display_Subtitle()
        '
        'JOB->PROFILE
        '
        'MP4 MOOV NOTIFICATION
        JOB(J).MP4_MOOV_NOTIFICATION.Fill = New SolidColorBrush(ColorConverter.ConvertFromString("#FF232425"))
        ' The notification is reset to the base fill first, so only MP4 jobs with the moov setting
        ' on turn green and MKV jobs keep the base fill.
        Select Case JOB(J).Profile
            '
            Case UC_PROFILES.PROFILE.MKV
                '
                JOB(J).JOB_CONTAINER_IMAGE.Source = New BitmapImage(New Uri("/BOX4;component/Resources/job_mkv_new.png", UriKind.RelativeOrAbsolute))
                '
            Case UC_PROFILES.PROFILE.MP4
                '
                JOB(J).JOB_CONTAINER_IMAGE.Source = New BitmapImage(New Uri("/BOX4;component/Resources/job_mp4_new.png", UriKind.RelativeOrAbsolute))
                JOB(J).Output.Mp4_Moov = UCS.Settings_Mp4_Moov
                ' The setting is copied into each job as it is listed, so the job holds its own
                ' value.
                If JOB(J).Output.Mp4_Moov = True Then
                    '
                    JOB(J).MP4_MOOV_NOTIFICATION.Fill = Brushes.MediumSeaGreen
                    '
                End If
                '
        End Select
        '
        'ADD JOB TO LISTBOX_JOBS AFTER BEING AMENDED AND DISPLAY - SCROLL IT!
        CType(Application.Current.MainWindow, MainWindow).LISTBOX_JOBS.Items.Add(JOB(J))
        ' Scrolls to the last item, which is the row just added.
        CType(Application.Current.MainWindow, MainWindow).LISTBOX_JOBS.ScrollIntoView(CType(Application.Current.MainWindow, MainWindow).LISTBOX_JOBS.Items(CType(Application.Current.MainWindow, MainWindow).LISTBOX_JOBS.Items.Count - 1))
        '
        'JOB-> BUILDER
        Input_Next()
        '
    End Sub
    '
    Private Sub Input_Display_Audio()
        '
        If JOB(J).TrackAudio.Count = 0 Then Exit Sub
        '
        'CONST
        Const CHOSEN_TRACK As Boolean = True
        '
        'DEFAULT AUDIO TRACK SELECTION
        Select Case UCS.Settings_Audio_Track
            ' Chooses which audio tracks start enabled from the track setting. FIRST enables track
            ' 0, LANGUAGE enables every track whose language equals the chosen dictLanguage key,
            ' and ALL enables every track. Input_Parse creates tracks disabled, so any track not
            ' matched stays off.
            Case UC_SETTINGS.TRACK.FIRST
                JOB(J).TrackAudio(0).Input.Enabled = True
            Case UC_SETTINGS.TRACK.LANGUAGE
                For Each AI As _Audio In JOB(J).TrackAudio
                    ' The comparison is case-sensitive, and audio language is stored as probed, so
                    ' a tag that differs from the key only in case does not match.
                    If String.Equals(AI.Input.Language, dictLanguage.Keys(UCS.Settings_Audio_Language)) Then AI.Input.Enabled = True
                Next
            Case UC_SETTINGS.TRACK.ALL
                For Each AI As _Audio In JOB(J).TrackAudio
                    AI.Input.Enabled = True
                Next
            ' NONE leaves every track disabled, so all buttons turn orange-red below.
            Case UC_SETTINGS.TRACK.NONE
                'DO NOTHING - WE DON'T WANT NONE CHECKED!
        End Select
        '
        'DEFAULT AUDIO BUTTON SELECTION
        Dim A = New Button() {JOB(J).A01, JOB(J).A02, JOB(J).A03, JOB(J).A04, JOB(J).A05, JOB(J).A06, JOB(J).A07, JOB(J).A08, JOB(J).A09, JOB(J).A10, JOB(J).A11, JOB(J).A12, JOB(J).A13, JOB(J).A14, JOB(J).A15, JOB(J).A16}
        'SWITCH CASE AUDIO BUTTON COLORER AS WE BUILD IT FOR EACH CHOSEN AUDIO -> TrackAudio.IndexOf
        For Each AI As _Audio In JOB(J).TrackAudio
            ' IndexOf gives the track's position, which equals its Tag because tracks were added
            ' in order, and it stays below 16 because of the limit in Input_Parse. Enabled tracks
            ' show lime and the others orange-red.
            Select Case AI.Input.Enabled
                Case Is = CHOSEN_TRACK
                    A(JOB(J).TrackAudio.IndexOf(AI)).Foreground = Brushes.Lime
                Case Else
                    A(JOB(J).TrackAudio.IndexOf(AI)).Foreground = Brushes.OrangeRed
            End Select
        Next
        '
        'AMEND OUTPUT TRACKS BASED ON INPUT AND PROFILE SELECTION
        For Each AI As _Audio In JOB(J).TrackAudio
            '
            Select Case AI.Input.Enabled
                '
                Case Is = CHOSEN_TRACK
                    '
                    Select Case JOB(J).Profile
                        '
                        Case UC_PROFILES.PROFILE.MKV
                            '
                            '
                            AI.Output.Codec = UCP.Profiles_MKV_P_Codec
                            ' Enabled tracks take the primary (P) settings of the job's profile,
                            ' and disabled tracks take the secondary (S) ones, so every track gets
                            ' an output setup.
                            AI.Output.Channels = UCP.Profiles_MKV_P_Channels
                            AI.Output.Bitrate = UCP.Profiles_MKV_P_Bitrate
                            AI.Output.Filter = UCP.Profiles_MKV_P_Filter
                            '
                        Case UC_PROFILES.PROFILE.MP4
                            '
                            AI.Output.Codec = UCP.Profiles_MP4_P_Codec
                            AI.Output.Channels = UCP.Profiles_MP4_P_Channels
                            AI.Output.Bitrate = UCP.Profiles_MP4_P_Bitrate
                            AI.Output.Filter = UCP.Profiles_MP4_P_Filter
                            '
                    End Select
                    '
                Case Else
                    '
                    Select Case JOB(J).Profile
                        '
                        Case UC_PROFILES.PROFILE.MKV
                            '
                            AI.Output.Codec = UCP.Profiles_MKV_S_Codec
                            AI.Output.Channels = UCP.Profiles_MKV_S_Channels
                            AI.Output.Bitrate = UCP.Profiles_MKV_S_Bitrate
                            AI.Output.Filter = UCP.Profiles_MKV_S_Filter
                            '
                        Case UC_PROFILES.PROFILE.MP4
                            '
                            AI.Output.Codec = UCP.Profiles_MP4_S_Codec
                            AI.Output.Channels = UCP.Profiles_MP4_S_Channels
                            AI.Output.Bitrate = UCP.Profiles_MP4_S_Bitrate
                            AI.Output.Filter = UCP.Profiles_MP4_S_Filter
                            '
                    End Select
                    '
            End Select
            '
            'HOLD ON->FORCE->CODEC->OVERRIDE HOLD ON--THEN COPY THEM!
            If UCS.Settings_Codec_Override = True Then
                ' With override on, a track whose output codec name lowercases to its input codec,
                ' for example both reading "aac", is set to COPY in all four fields.
                If String.Equals(AI.Output.Codec.ToString().ToLower(), AI.Input.Codec) Then
                    'STREAMS
                    AI.Output.Codec = UC_PROFILES.CODEC.COPY
                    AI.Output.Channels = UC_PROFILES.CHANNELS.COPY
                    AI.Output.Bitrate = UC_PROFILES.BITRATE.COPY
                    AI.Output.Filter = UC_PROFILES.FILTER.COPY
                    '
                End If
            End If
            '
            'HOLD ON->CHANNEL SANITY CHECK->CONVERT 5.1@2.0 IF SOURCE2.0@2.0
            If AI.Output.Channels = UC_PROFILES.CHANNELS.CH51 And AI.Input.MultiChannel = False Then
                '
                'CODEC, CHANNEL, BITRATE, FILTER
                Select Case JOB(J).Profile
                    ' A 5.1 output for a source of two channels or fewer is replaced by the
                    ' profile's fallback (F) settings. The MP4 copy check below is made only when
                    ' this branch does not apply. Because And evaluates both sides, both
                    ' conditions are always tested.
                    Case UC_PROFILES.PROFILE.MKV
                        '
                        'SETTINGS
                        AI.Output.Codec = UCP.Profiles_MKV_F_Codec
                        AI.Output.Channels = UCP.Profiles_MKV_F_Channels
                        AI.Output.Bitrate = UCP.Profiles_MKV_F_Bitrate
                        AI.Output.Filter = UCP.Profiles_MKV_F_Filter
                        '
                    Case UC_PROFILES.PROFILE.MP4
                        '
                        'SETTINGS
                        AI.Output.Codec = UCP.Profiles_MP4_F_Codec
                        AI.Output.Channels = UCP.Profiles_MP4_F_Channels
                        AI.Output.Bitrate = UCP.Profiles_MP4_F_Bitrate
                        AI.Output.Filter = UCP.Profiles_MP4_F_Filter
                        '
                End Select
                '
            'HOLD ON->MP4->AUDIO->UNCONVERTIBLE->CHECK IS COPY BUT CANNOT COPY TO MP4
            ElseIf (JOB(J).Profile = UC_PROFILES.PROFILE.MP4 And AI.Output.Codec = UC_PROFILES.CODEC.COPY) AndAlso AI.Input.Mp4Compatible = False Then
                '
                'SETTINGS
                AI.Output.Codec = UCP.Profiles_MP4_F_Codec
                ' This runs after the override, so a COPY chosen there is still replaced by the
                ' MP4 fallback when the input codec is not in ValidAudioMp4.
                AI.Output.Channels = UCP.Profiles_MP4_F_Channels
                AI.Output.Bitrate = UCP.Profiles_MP4_F_Bitrate
                AI.Output.Filter = UCP.Profiles_MP4_F_Filter
                '
            End If
            '
        Next
        '
    End Sub
    '
    Private Sub Input_Display_Subtitle()
        '
        If JOB(J).TrackSubtitle.Count = 0 Then Exit Sub
        '
        'CONST
        Const CHOSEN_TRACK As Boolean = True
        '
        'DEFAULT SUBTITLE TRACK SELECTION
        Select Case UCS.Settings_Subtitle_Track
            ' Same default selection as for audio, using the subtitle setting and language. Under
            ' NONE nothing is enabled here, but a forced track is still enabled below.
            Case UC_SETTINGS.TRACK.FIRST
                JOB(J).TrackSubtitle(0).Input.Enabled = True
            Case UC_SETTINGS.TRACK.LANGUAGE
                For Each SI As _Subtitle In JOB(J).TrackSubtitle
                    If String.Equals(SI.Input.Language, dictLanguage.Keys(UCS.Settings_Subtitle_Language)) Then SI.Input.Enabled = True
                Next
            Case UC_SETTINGS.TRACK.ALL
                For Each SI As _Subtitle In JOB(J).TrackSubtitle
                    SI.Input.Enabled = True
                Next
            Case UC_SETTINGS.TRACK.NONE
        End Select
        '
        'SEEK FORCED IF EXISTS
        For Each SI As _Subtitle In JOB(J).TrackSubtitle
            ' Only the first forced subtitle is enabled, whatever the track setting.
            If SI.Input.DispositionForced = True Then
                SI.Input.Enabled = True
                Exit For
            End If
        Next
        '
        'DEFAULT SUBTITLE BUTTON SELECTION
        Dim S = New Button() {JOB(J).S01, JOB(J).S02, JOB(J).S03, JOB(J).S04, JOB(J).S05, JOB(J).S06, JOB(J).S07, JOB(J).S08, JOB(J).S09, JOB(J).S10, JOB(J).S11, JOB(J).S12, JOB(J).S13, JOB(J).S14, JOB(J).S15, JOB(J).S16}
        'SWITCH CASE SUBTITLE BUTTON COLORER AS WE BUILD IT FOR EACH CHOSEN SUBTITLE -> TrackSubtitle.IndexOf
        For Each SI As _Subtitle In JOB(J).TrackSubtitle
            '
            'MP4 CANNOT CONVERT BITMAP->ALWAYS DISABLED INDEPENDENT OF UC_SETTINGS
            If JOB(J).Profile = UC_PROFILES.PROFILE.MP4 And SI.Input.Bitmap = True Then SI.Input.Enabled = False
            '
            Select Case SI.Input.Enabled
                ' The bitmap rule runs after the forced step, so a forced bitmap track in an MP4
                ' job ends up disabled and shows orange-red.
                Case Is = CHOSEN_TRACK
                    S(JOB(J).TrackSubtitle.IndexOf(SI)).Foreground = Brushes.Lime
                Case Else
                    S(JOB(J).TrackSubtitle.IndexOf(SI)).Foreground = Brushes.OrangeRed
            End Select
        Next
        '
    End Sub
    '
    Private Sub Input_Next()
        '
        'REMOVES FILE IN INPUT FOLDER LIST
        InputFileList.RemoveAt(0)
        '
        'NO MORE FILES IN INPUT FOLDER
        If InputFileList.Count = 0 Then
            '
            'RE-ENABLES MENU BUTTONS & START BUTTON
            MAIN_BUTTONS_ENABLED()
            'JOB->BUTTONS->ENABLED
            For i As Integer = 0 To JOB.Count - 1
                ' Input_Next always drops the head of InputFileList, the file just handled; with a
                ' single-file list this empties it and finishes at once. Once the list is empty,
                ' every job in the array is re-enabled, not only those from this batch, since
                ' Input_Parse creates each job with IsEnabled False.
                JOB(i).IsEnabled = True
            Next
            'FOLDER BUTTON->SET TO FOLDER
            CType(Application.Current.MainWindow, MainWindow).BUTTON_FOLDER_VALUE.Text = $"FOLDER"
            'CLEANUP->NO MORE FILES LEFT
            BOX4_MODE = B4_MODE.NONE
            Exit Sub
            '
        Else                   'MORE FILES IN INPUT FOLDER -> INPUT FILES${COUNT}$
            '
            If BOX4_MODE = B4_MODE.FOLDER Then CType(Application.Current.MainWindow, MainWindow).BUTTON_FOLDER_VALUE.Text = $"{InputFileList.Count} FILES"
            'CALL/RECALL IT ALL AGAIN......NEW BACKGROUND WORKER!
            Input_Start()
            ' The folder label shows the remaining count, such as "5 FILES". Input_Start then
            ' probes the new head, so the chain continues through RunWorkerCompleted with one
            ' worker at a time until the list is empty.
            Exit Sub
            '
        End If
        '
    End Sub
    '
    Private Sub Input_Debug()
        '
        'AUDIO
        For Each DF_A As _Audio In JOB(J).TrackAudio
            '
        Next
        '
        'SUBTITLE
        For Each SI As _Subtitle In JOB(J).TrackSubtitle
            '
        Next
        '
    End Sub
    '
#End Region

End Module
