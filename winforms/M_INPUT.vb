' Scans one media file with the bundled ffprobe on a background worker, checks its container and
' codecs against fixed lists, and fills the MOVIE entry at FILE_INDEX with format, video, audio
' and subtitle details. INPUT_SCAN starts the worker, FF_INPUT_START runs ffprobe and hands back
' its text output, and FF_INPUT_COMPLETED parses the [FORMAT] and [STREAM] sections and reports
' through INPUT_FINISH. INPUT_FINISH either builds a job panel via JOB_ADD or, when several files
' were picked, loads the next path from INPUT_FILE_LIST and calls INPUT_SCAN again, so a batch
' runs as a chain of completion events rather than a loop. FILE_INDEX and MOVIE(FILE_INDEX) must
' not change while a scan runs, because the worker and the completion handler both reach the entry
' through them. A footer timer flashes random colors for the length of each scan.
Imports System.IO
Imports System.Globalization
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Module M_INPUT


    ''' <summary>
    ''' Container names accepted by SUPPORTED_F. Each entry is the whole comma separated format_name
    ''' that ffprobe reports for a container family, and it is compared as one string, so a file is
    ''' accepted only when ffprobe prints exactly one of these values.
    ''' </summary>
    Private NotInheritable Class TXT_VALID_FORMAT
        ' OUR LOCAL INDEX
        ' 0 = MKV
        ' 1 = MP4
        ' 2 = FLV
        ' 3 = MXF

        ' FFMPEG SHORT NAMES
        Public Shared FORMAT() As String = {
            "matroska,webm",
            "mov,mp4,m4a,3gp,3g2,mj2",
            "flv",
            "mxf"}
    End Class
    ''' <summary>
    ''' Codec short names accepted by SUPPORTED_V, SUPPORTED_A and SUPPORTED_S. A stream whose
    ''' codec_name is not in the matching list is skipped during parsing but still advances the
    ''' per-type index counter.
    ''' </summary>
    Private NotInheritable Class TXT_VALID_CODEC

        ' VIDEO CODECS
        Public Shared VIDEO() As String = {
            "h264",
            "hevc",
            "vc1"}

        ' AUDIO CODEC
        Public Shared AUDIO() As String = {
            "pcm_s24le", ' PCM 24bit
            "pcm_s16le", ' PCM 16bit
            "pcm_dvd", ' PCM 20bit / DVD-Audio
            "flac",
            "vorbis",
            "dts", ' DTS-MA or DTS-HD
            "dca", ' DTS-MA or DTS-HD
            "eac3", ' E-AC3 is Dolby Digital Plus
            "ac3",
            "aac",
            "aac_latm", 'AAC LATM
            "mp3",
            "mp2"}

        ' SUBTITLE CODEC
        Public Shared SUBTITLE() As String = {
            "srt", 'Subrip
            "subrip", 'Subrip
            "ssa", ' SSA
            "ass", ' SSA
            "mov_text", ' MP4 Text
            "hdmv_pgs_subtitle", ' PGS
            "dvd_subtitle", ' VOB
            "dvb_subtitle"} 'DVB
    End Class

    ''' <summary>
    ''' Worker of the scan in progress. Because it is declared WithEvents, the Handles clauses below
    ''' bind to each new worker assigned in INPUT_SCAN; it is disposed and set to Nothing when a
    ''' scan ends.
    ''' </summary>
    Public WithEvents FF_INPUT As BackgroundWorker

    ''' <summary>
    ''' Section markers of ffprobe's default text output are matched only at the start of a line, so
    ''' a value that happens to contain the same text cannot open or close a section.
    ''' </summary>
    Private RX_FORMAT_START As New Regex("^\[FORMAT\]")
    Private RX_FORMAT_END As New Regex("^\[\/FORMAT\]")
    Private RX_STREAM_START As New Regex("^\[STREAM\]")
    Private RX_STREAM_END As New Regex("^\[\/STREAM\]")
    ''' <summary>
    ''' Not anchored: any line with N/A anywhere in it is skipped, which leaves the preset default
    ''' of that field in place.
    ''' </summary>
    Private RX_NA As New Regex("N\/A")
    ''' <summary>
    ''' One shared match result reused by every regex test in the parser.
    ''' </summary>
    Private RX As Match

    ''' <summary>
    ''' Drives the footer flashing while a scan runs.
    ''' </summary>
    Private T_FLASH As New Timer


    ''' <summary>
    ''' Starts an asynchronous scan of MOVIE(FILE_INDEX) and returns at once; callers must set
    ''' INPUT.FOLDER and INPUT.FILE on that entry first. The result arrives later in
    ''' FF_INPUT_COMPLETED.
    ''' </summary>
    Public Sub INPUT_SCAN()

        ' FLASH THE FOOTER!
        FLASH_FOOTER_START()

        ' CALL FFPROBE ON BACKGROUND THREAD!
        FF_INPUT = New BackgroundWorker With {
            .WorkerSupportsCancellation = True
        }
        ' RunWorkerAsync raises DoWork on a thread pool thread and returns immediately.
        FF_INPUT.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Runs on the worker thread. Launches ffprobe and stores its whole standard output in
    ''' e.Result; an exception here is not caught locally, so it shows up as e.Error in the
    ''' completion handler.
    ''' </summary>
    Private Sub FF_INPUT_START(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles FF_INPUT.DoWork
        ' GET THE INPUT FORMAT!
        Using FFPROBE As New Process
            With FFPROBE
                ' The ffprobe path below is relative, so the working directory must be the
                ' application folder for bin\ffprobe.exe to be found.
                .StartInfo.WorkingDirectory = Application.StartupPath
                .StartInfo.FileName = "bin" & Path.DirectorySeparatorChar & "ffprobe.exe"
                ' -show_entries limits the output to the listed format and stream keys. ffprobe's
                ' default writer prints them as key=value lines inside [FORMAT] and [STREAM]
                ' blocks, with tags as TAG:name and dispositions as DISPOSITION:name, which is why
                ' the parser matches prefixes such as tag:language= in lower case. The path is
                ' quoted so folders and file names with spaces stay one argument.
                .StartInfo.Arguments = "-hide_banner -show_format -show_entries format=nb_streams,format_name,format_long_name,duration,size:stream=index,codec_name,codec_type,codec_long_name,profile,level,width,height,sample_aspect_ratio,display_aspect_ratio,r_frame_rate,sample_rate,channels,channel_layout,bit_rate:stream_tags=language,title:stream_disposition=default,forced -i """ & Path.Combine(MOVIE(FILE_INDEX).INPUT.FOLDER, MOVIE(FILE_INDEX).INPUT.FILE) & """"
                .StartInfo.UseShellExecute = False
                .StartInfo.CreateNoWindow = True
                .StartInfo.RedirectStandardOutput = True
                .StartInfo.StandardOutputEncoding = System.Text.Encoding.UTF8
                .Start()
                .PriorityClass = ProcessPriorityClass.Normal
                ' Waits at most 2.5 seconds for ffprobe to exit; ReadToEnd below still blocks
                ' until ffprobe closes its output.
                .WaitForExit(2500)
                ' Only the raw text crosses back to the UI side; all parsing happens in the
                ' completion handler.
                e.Result = .StandardOutput.ReadToEnd
            End With
        End Using
    End Sub
    ''' <summary>
    ''' Runs when the worker ends. Leaves early through INPUT_FINISH on worker error, worker cancel
    ''' or a batch-wide cancel; otherwise parses the ffprobe text in two passes, first the [FORMAT]
    ''' block to validate container, stream count and duration, then each [STREAM] block to fill the
    ''' video record and grow the audio and subtitle arrays. An exception during parsing goes to
    ''' DIALOG_ERROR instead of INPUT_FINISH.
    ''' </summary>
    Private Sub FF_INPUT_COMPLETED(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles FF_INPUT.RunWorkerCompleted
        Try


            ' STOP FLASHING THE FOOTER
            FLASH_FOOTER_STOP()

            ' IS .ERROR SOMETHING!?
            If e.Error IsNot Nothing Then INPUT_FINISH(APP.INPUT_ERROR) : Return

            ' IS THE .CANCELED!?
            If e.Cancelled = True Then INPUT_FINISH(APP.INPUT_CANCEL) : Return

            ' CHECK FOR GLOBAL CANCEL (WHEN SCANNING INPUT IN A LOOP - SELECTING MULTIPLE FILES IN THE OPEN FILE DIALOG)
            If B4_STATE = APP.INPUT_CANCEL Then INPUT_FINISH(APP.INPUT_CANCEL) : Return

            ' SAVE THE FF_LOG AND CLEANUP!
            FF_LOG.Append(Environment.NewLine & Path.Combine(MOVIE(FILE_INDEX).INPUT.FOLDER, MOVIE(FILE_INDEX).INPUT.FILE) & Environment.NewLine)
            ' The raw output is appended to FF_LOG under a header line with the full path before
            ' any validation, so rejected files are logged too.
            FF_LOG.Append(e.Result.ToString())

            ' SPLIT THE RESULT INTO SEPARATE LINES
            Dim FF_RESULT() As String = e.Result.ToString.Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)

            ' CLEAR BACKGROUND WORKER
            FF_INPUT.Dispose() : FF_INPUT = Nothing

            ' RESET THE FORMAT VALUES
            MOVIE(FILE_INDEX).INPUT.FF_FORMAT.STREAMS = 0
            ' Cleared before parsing so values from an earlier scan of this slot cannot pass the
            ' checks below when a key is absent or N/A.
            MOVIE(FILE_INDEX).INPUT.FF_FORMAT.FORMAT_NAME_SHORT = String.Empty
            MOVIE(FILE_INDEX).INPUT.FF_FORMAT.DURATION = 0
            MOVIE(FILE_INDEX).INPUT.FF_FORMAT.SIZE = 0
            ' TOTAL_FRAMES starts at 1 and is replaced only when a supported video stream is
            ' parsed.
            MOVIE(FILE_INDEX).INPUT.FF_FORMAT.TOTAL_FRAMES = 1

            ' GET THE GENERAL INFO FOR THE INPUT
            For F_INDEX = 0 To FF_RESULT.Count - 1
                ' First pass: find the [FORMAT] header line; its keys are read by the inner loop.
                RX = RX_FORMAT_START.Match(FF_RESULT(F_INDEX))
                If RX.Success = True Then

                    ' The inner loop starts on the header line itself, which matches no key, and
                    ' stops at [/FORMAT], so keys of the stream blocks are never read here.
                    For F_INDEX_2 = F_INDEX To FF_RESULT.Count - 1
                        RX = RX_FORMAT_END.Match(FF_RESULT(F_INDEX_2))
                        If RX.Success = True Then Exit For

                        RX = RX_NA.Match(FF_RESULT(F_INDEX_2))
                        ' The lines below pick values by lower-cased key prefix and take
                        ' everything after the first '='. For example size=52428800 is divided
                        ' twice by 1024 and stored as 50 (MB), and duration=5400.123000 is stored
                        ' as 5400.123 seconds.
                        If RX.Success = True Then Continue For

                        ' FORMAT: NUMBER OF STREAMS
                        If FF_RESULT(F_INDEX_2).ToLower.StartsWith("nb_streams=") Then Integer.TryParse(FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim(), MOVIE(FILE_INDEX).INPUT.FF_FORMAT.STREAMS)

                        ' FORMAT: FORMAT SHORT NAME
                        If FF_RESULT(F_INDEX_2).ToLower.StartsWith("format_name=") Then MOVIE(FILE_INDEX).INPUT.FF_FORMAT.FORMAT_NAME_SHORT = FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim

                        ' FORMAT: FILE SIZE (MB)
                        If FF_RESULT(F_INDEX_2).ToLower.StartsWith("size=") Then MOVIE(FILE_INDEX).INPUT.FF_FORMAT.SIZE = Convert.ToSingle(FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim() / 1024 / 1024, CultureInfo.InvariantCulture)

                        ' DURATION IS DEFINED IN SECONDS - NO NEED FOR LARGE FRAGMENTION!
                        If FF_RESULT(F_INDEX_2).ToLower.StartsWith("duration=") Then MOVIE(FILE_INDEX).INPUT.FF_FORMAT.DURATION = Convert.ToSingle(FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim(), CultureInfo.InvariantCulture)

                    Next

                End If
            Next

            ' IS THE FORMAT SUPPORTED!?
            If SUPPORTED_F(MOVIE(FILE_INDEX).INPUT.FF_FORMAT.FORMAT_NAME_SHORT) = False Then INPUT_FINISH(APP.INPUT_INVALID) : Return

            ' IS THERE NO STREAMS FOUND!?
            If MOVIE(FILE_INDEX).INPUT.FF_FORMAT.STREAMS = 0 Then INPUT_FINISH(APP.INPUT_INVALID) : Return

            ' IS DURATION 0!?
            If MOVIE(FILE_INDEX).INPUT.FF_FORMAT.DURATION = 0 Then INPUT_FINISH(APP.INPUT_INVALID) : Return

            ' FORMAT DURATION IN FORMAT = HH:MM:SS
            MOVIE(FILE_INDEX).INPUT.FF_FORMAT.DURATION_FORMATTED = (New DateTime).AddSeconds(MOVIE(FILE_INDEX).INPUT.FF_FORMAT.DURATION).ToString("H:mm:ss")

            ' SET INDEX VALUES FOR SUB-STREAMS
            Dim VIDEO_INDEX As Integer = 0
            ' Counters of every stream of each type in file order, including skipped ones; a kept
            ' stream stores the current value as its INDEX. If the first audio stream has an
            ' unlisted codec and the second is aac, the aac stream sits in AUDIO(0) but gets INDEX
            ' 1.
            Dim AUDIO_INDEX As Integer = 0
            Dim SUB_INDEX As Integer = 0

            ' SET STREAM COUNTERS TO 0
            MOVIE(FILE_INDEX).VIDEO_STREAMS = 0
            ' Counts of kept streams; for audio and subtitles they also name the slot the next
            ' kept stream is written to.
            MOVIE(FILE_INDEX).AUDIO_STREAMS = 0
            MOVIE(FILE_INDEX).SUBTITLE_STREAMS = 0

            ' INITIALIZE THE COUNT OF MOVIE STREAMS
            ReDim MOVIE(FILE_INDEX).AUDIO(MOVIE(FILE_INDEX).AUDIO_STREAMS)
            ' Together with the line above, this discards earlier stream data and leaves exactly
            ' one empty slot (upper bound 0) in each array, so index 0 exists even for a file
            ' without audio or subtitles; the first kept stream of each type is written into that
            ' slot.
            ReDim MOVIE(FILE_INDEX).SUBTITLE(MOVIE(FILE_INDEX).SUBTITLE_STREAMS)

            ' READ EACH STREAM FOR THE INPUT FILE
            For F_INDEX = 0 To FF_RESULT.Count - 1
                ' Second pass: each [STREAM] header starts one stream.
                RX = RX_STREAM_START.Match(FF_RESULT(F_INDEX))
                If RX.Success = True Then

                    ' STREAM CODEC AND TYPE
                    Dim L_STREAM_CODEC_NAME As String = String.Empty
                    ' The first inner scan reads only codec_name and codec_type, because the type
                    ' decides which record gets the details and the codec decides whether the
                    ' stream is kept at all.
                    Dim L_STREAM_CODEC_TYPE As String = String.Empty

                    ' SCAN THE STREAM TO GATHER INFORMATION ABOUT TYPE AND CODEC
                    For F_INDEX_2 = F_INDEX To FF_RESULT.Count - 1
                        ' Every inner scan starts at the [STREAM] header and ends at the next
                        ' [/STREAM], so values never leak from one stream into the next.
                        RX = RX_STREAM_END.Match(FF_RESULT(F_INDEX_2))
                        If RX.Success = True Then Exit For

                        RX = RX_NA.Match(FF_RESULT(F_INDEX_2))
                        If RX.Success = True Then Continue For

                        ' CODEC NAME
                        If FF_RESULT(F_INDEX_2).ToLower.StartsWith("codec_name=") Then L_STREAM_CODEC_NAME = FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim.ToLower

                        ' CODEC TYPE
                        If FF_RESULT(F_INDEX_2).ToLower.StartsWith("codec_type=") Then L_STREAM_CODEC_TYPE = FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim.ToLower

                    Next

                    ' NOW WE KNOW THE STREAM TYPE -> WE CAN GET DETAILS
                    Select Case L_STREAM_CODEC_TYPE

                        ' A codec_type matching none of the cases, such as data or attachment, is
                        ' ignored without touching any counter. Continue For in the cases below
                        ' jumps to the next line of the outer loop, dropping the stream.
                        Case "video"

                            ' SUPPORTED VIDEO CODEC?
                            If SUPPORTED_V(L_STREAM_CODEC_NAME) = False Then VIDEO_INDEX = VIDEO_INDEX + 1 : Continue For

                            ' SET ARRAY FILE POINTER AND INITAILZE ALL VARIABLES
                            MOVIE(FILE_INDEX).VIDEO.STREAM = 0
                            ' There is a single VIDEO record, so each kept video stream overwrites
                            ' the one before: the last supported video stream in the file wins,
                            ' while VIDEO_STREAMS counts all of them.
                            MOVIE(FILE_INDEX).VIDEO.INDEX = VIDEO_INDEX
                            MOVIE(FILE_INDEX).VIDEO.CODEC_NAME_SHORT = String.Empty
                            MOVIE(FILE_INDEX).VIDEO.PROFILE = String.Empty
                            MOVIE(FILE_INDEX).VIDEO.LEVEL = String.Empty
                            ' Width and height default to 1 rather than 0 when ffprobe gives no
                            ' value.
                            MOVIE(FILE_INDEX).VIDEO.WIDTH = 1
                            MOVIE(FILE_INDEX).VIDEO.HEIGHT = 1
                            MOVIE(FILE_INDEX).VIDEO.SAR = String.Empty
                            MOVIE(FILE_INDEX).VIDEO.DAR = String.Empty
                            MOVIE(FILE_INDEX).VIDEO.FPS = String.Empty

                            ' Third scan of the same block, now storing every detail; index= is
                            ' ffprobe's absolute stream number and goes to STREAM, separate from
                            ' the per-type INDEX.
                            For F_INDEX_2 = F_INDEX To FF_RESULT.Count - 1
                                RX = RX_STREAM_END.Match(FF_RESULT(F_INDEX_2))
                                If RX.Success = True Then Exit For

                                RX = RX_NA.Match(FF_RESULT(F_INDEX_2))
                                If RX.Success = True Then Continue For

                                ' STREAM ID
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("index=") Then MOVIE(FILE_INDEX).VIDEO.STREAM = CInt(FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim())

                                ' CODEC NAME
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("codec_name=") Then MOVIE(FILE_INDEX).VIDEO.CODEC_NAME_SHORT = FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim.ToLower

                                ' PROFILE
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("profile=") Then MOVIE(FILE_INDEX).VIDEO.PROFILE = FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim.ToLower

                                ' LEVEL
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("level=") Then MOVIE(FILE_INDEX).VIDEO.LEVEL = FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim

                                ' WIDTH
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("width=") Then MOVIE(FILE_INDEX).VIDEO.WIDTH = CInt(FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim())

                                ' HEIGHT
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("height=") Then MOVIE(FILE_INDEX).VIDEO.HEIGHT = CInt(FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim())

                                ' SAMPLE ASPECT RATION
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("sample_aspect_ratio=") Then MOVIE(FILE_INDEX).VIDEO.SAR = FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim

                                ' DISPLAY ASPECT RATION
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("display_aspect_ratio=") Then MOVIE(FILE_INDEX).VIDEO.DAR = FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim

                                ' FPS
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("r_frame_rate=") Then MOVIE(FILE_INDEX).VIDEO.FPS = FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim

                            Next

                            ' FRAME BY FRAME CHECK NEED A TOTAL FRAME COUNT VALUE - CALCULATE TROUGH DURATION AND FPS
                            Dim FPS() As String = MOVIE(FILE_INDEX).VIDEO.FPS.Split("/"c)
                            ' r_frame_rate is a fraction: 24000/1001 gives 23.976023..., rounded
                            ' to three places and stored back as the string "23.976", and 25/1
                            ' gives "25.000". A value without a slash, or one left empty because
                            ' it was N/A, throws here and is reported through DIALOG_ERROR.
                            MOVIE(FILE_INDEX).VIDEO.FPS = Math.Round(Convert.ToSingle(FPS(0) / FPS(1), CultureInfo.InvariantCulture), 3).ToString("##.000")
                            ' CInt rounds the FPS string to a whole number before multiplying:
                            ' "23.976" becomes 24, so a 5400 second file gets 129600 frames.
                            MOVIE(FILE_INDEX).INPUT.FF_FORMAT.TOTAL_FRAMES = MOVIE(FILE_INDEX).INPUT.FF_FORMAT.DURATION * CInt(MOVIE(FILE_INDEX).VIDEO.FPS)

                            ' VIDEO TWEAKS
                            If MOVIE(FILE_INDEX).VIDEO.PROFILE = "constrained baseline" Then MOVIE(FILE_INDEX).VIDEO.PROFILE = "cb"
                            ' PROFILE was lower-cased on read, so these exact matches shorten the
                            ' long profile names to short codes; any other profile text passes
                            ' through unchanged.
                            If MOVIE(FILE_INDEX).VIDEO.PROFILE = "simple profile" Then MOVIE(FILE_INDEX).VIDEO.PROFILE = "sp"
                            If MOVIE(FILE_INDEX).VIDEO.PROFILE = "advanced simple profile" Then MOVIE(FILE_INDEX).VIDEO.PROFILE = "asp"

                            ' INCREASE STREAM COUNT FOR THIS USE TYPE
                            MOVIE(FILE_INDEX).VIDEO_STREAMS += 1

                            ' INCREASE INDEX
                            VIDEO_INDEX = VIDEO_INDEX + 1

                        ' Audio and subtitle streams each get their own slot; the type counter is
                        ' both the number kept so far and the index of the slot being filled.
                        Case "audio"

                            ' SUPPORTED AUDIO CODEC?
                            If SUPPORTED_A(L_STREAM_CODEC_NAME) = False Then AUDIO_INDEX = AUDIO_INDEX + 1 : Continue For

                            ' SET ARRAY FILE POINTER, ENABLED & CODEC
                            ReDim Preserve MOVIE(FILE_INDEX).AUDIO(MOVIE(FILE_INDEX).AUDIO_STREAMS)
                            ' ReDim Preserve on the line above grows the array to AUDIO_STREAMS +
                            ' 1 slots while keeping earlier entries; for the first kept stream it
                            ' reuses slot 0 made before the pass. Every field is then preset so an
                            ' absent or N/A key leaves a known default, such as the language und.
                            MOVIE(FILE_INDEX).AUDIO(MOVIE(FILE_INDEX).AUDIO_STREAMS).ENABLED = False
                            MOVIE(FILE_INDEX).AUDIO(MOVIE(FILE_INDEX).AUDIO_STREAMS).STREAM = 0
                            MOVIE(FILE_INDEX).AUDIO(MOVIE(FILE_INDEX).AUDIO_STREAMS).INDEX = AUDIO_INDEX
                            MOVIE(FILE_INDEX).AUDIO(MOVIE(FILE_INDEX).AUDIO_STREAMS).CODEC_NAME_SHORT = String.Empty
                            MOVIE(FILE_INDEX).AUDIO(MOVIE(FILE_INDEX).AUDIO_STREAMS).HZ = String.Empty
                            MOVIE(FILE_INDEX).AUDIO(MOVIE(FILE_INDEX).AUDIO_STREAMS).CH = 0
                            MOVIE(FILE_INDEX).AUDIO(MOVIE(FILE_INDEX).AUDIO_STREAMS).CH_LAYOUT = String.Empty
                            MOVIE(FILE_INDEX).AUDIO(MOVIE(FILE_INDEX).AUDIO_STREAMS).BITRATE = 0
                            MOVIE(FILE_INDEX).AUDIO(MOVIE(FILE_INDEX).AUDIO_STREAMS).LANGUAGE = "und"
                            MOVIE(FILE_INDEX).AUDIO(MOVIE(FILE_INDEX).AUDIO_STREAMS).TITLE = String.Empty
                            MOVIE(FILE_INDEX).AUDIO(MOVIE(FILE_INDEX).AUDIO_STREAMS).DISPOSITION_DEFAULT = False

                            ' Details scan for this audio slot. bit_rate is divided by 1000, so
                            ' 640000 is stored as 640; language and title are lower-cased;
                            ' DISPOSITION_DEFAULT turns True only when the value after '=' is
                            ' exactly 1.
                            For F_INDEX_2 = F_INDEX To FF_RESULT.Count - 1
                                RX = RX_STREAM_END.Match(FF_RESULT(F_INDEX_2))
                                If RX.Success = True Then Exit For

                                RX = RX_NA.Match(FF_RESULT(F_INDEX_2))
                                If RX.Success = True Then Continue For

                                ' STREAM ID
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("index=") Then MOVIE(FILE_INDEX).AUDIO(MOVIE(FILE_INDEX).AUDIO_STREAMS).STREAM = CInt(FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim())

                                ' CODEC NAME
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("codec_name=") Then MOVIE(FILE_INDEX).AUDIO(MOVIE(FILE_INDEX).AUDIO_STREAMS).CODEC_NAME_SHORT = FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim.ToLower

                                ' SAMPLE_RATE
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("sample_rate=") Then MOVIE(FILE_INDEX).AUDIO(MOVIE(FILE_INDEX).AUDIO_STREAMS).HZ = FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim

                                ' CHANNELS'
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("channels=") Then MOVIE(FILE_INDEX).AUDIO(MOVIE(FILE_INDEX).AUDIO_STREAMS).CH = CInt(FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim())

                                ' CHANNEL LAYOUT
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("channel_layout=") Then MOVIE(FILE_INDEX).AUDIO(MOVIE(FILE_INDEX).AUDIO_STREAMS).CH_LAYOUT = FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim.ToLower

                                ' BITRATE
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("bit_rate=") Then MOVIE(FILE_INDEX).AUDIO(MOVIE(FILE_INDEX).AUDIO_STREAMS).BITRATE = Convert.ToSingle(FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim() / 1000, CultureInfo.InvariantCulture)

                                ' LANGUAGE
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("tag:language=") Then MOVIE(FILE_INDEX).AUDIO(MOVIE(FILE_INDEX).AUDIO_STREAMS).LANGUAGE = FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim.ToLower

                                ' TITLE
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("tag:title=") Then MOVIE(FILE_INDEX).AUDIO(MOVIE(FILE_INDEX).AUDIO_STREAMS).TITLE = FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim.ToLower

                                ' DEFAULT
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("disposition:default=") AndAlso FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim.ToLower = "1" Then MOVIE(FILE_INDEX).AUDIO(MOVIE(FILE_INDEX).AUDIO_STREAMS).DISPOSITION_DEFAULT = True

                            Next

                            ' INCREASE STREAM COUNT FOR THIS USE TYPE
                            MOVIE(FILE_INDEX).AUDIO_STREAMS += 1

                            ' INCREASE INDEX
                            AUDIO_INDEX = AUDIO_INDEX + 1

                        ' Mirrors the audio case, filling SUBTITLE(SUBTITLE_STREAMS), and also
                        ' reads codec_long_name and the forced disposition.
                        Case "subtitle"

                            ' SUPPORTED SUBTITLE CODEC?
                            If SUPPORTED_S(L_STREAM_CODEC_NAME) = False Then SUB_INDEX = SUB_INDEX + 1 : Continue For

                            ' SET ARRAY FILE POINTER, ENABLED & CODEC
                            ReDim Preserve MOVIE(FILE_INDEX).SUBTITLE(MOVIE(FILE_INDEX).SUBTITLE_STREAMS)
                            MOVIE(FILE_INDEX).SUBTITLE(MOVIE(FILE_INDEX).SUBTITLE_STREAMS).ENABLED = False
                            MOVIE(FILE_INDEX).SUBTITLE(MOVIE(FILE_INDEX).SUBTITLE_STREAMS).STREAM = 0
                            MOVIE(FILE_INDEX).SUBTITLE(MOVIE(FILE_INDEX).SUBTITLE_STREAMS).INDEX = SUB_INDEX
                            MOVIE(FILE_INDEX).SUBTITLE(MOVIE(FILE_INDEX).SUBTITLE_STREAMS).CODEC_NAME_SHORT = String.Empty
                            MOVIE(FILE_INDEX).SUBTITLE(MOVIE(FILE_INDEX).SUBTITLE_STREAMS).CODEC_NAME_LONG = String.Empty
                            MOVIE(FILE_INDEX).SUBTITLE(MOVIE(FILE_INDEX).SUBTITLE_STREAMS).LANGUAGE = "und"
                            MOVIE(FILE_INDEX).SUBTITLE(MOVIE(FILE_INDEX).SUBTITLE_STREAMS).TITLE = String.Empty
                            MOVIE(FILE_INDEX).SUBTITLE(MOVIE(FILE_INDEX).SUBTITLE_STREAMS).DISPOSITION_DEFAULT = False
                            MOVIE(FILE_INDEX).SUBTITLE(MOVIE(FILE_INDEX).SUBTITLE_STREAMS).DISPOSITION_FORCED = False
                            ' BITMAP is preset to True and decided from the codec name after the
                            ' scan.
                            MOVIE(FILE_INDEX).SUBTITLE(MOVIE(FILE_INDEX).SUBTITLE_STREAMS).BITMAP = True

                            ' Both disposition flags turn True only when the value after '=' is
                            ' exactly 1; a 0 leaves the preset False.
                            For F_INDEX_2 = F_INDEX To FF_RESULT.Count - 1
                                RX = RX_STREAM_END.Match(FF_RESULT(F_INDEX_2))
                                If RX.Success = True Then Exit For

                                RX = RX_NA.Match(FF_RESULT(F_INDEX_2))
                                If RX.Success = True Then Continue For

                                ' STREAM ID
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("index=") Then MOVIE(FILE_INDEX).SUBTITLE(MOVIE(FILE_INDEX).SUBTITLE_STREAMS).STREAM = CInt(FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim())

                                ' CODEC NAME
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("codec_name=") Then MOVIE(FILE_INDEX).SUBTITLE(MOVIE(FILE_INDEX).SUBTITLE_STREAMS).CODEC_NAME_SHORT = FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim.ToLower

                                ' CODEC NAME LONG
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("codec_long_name=") Then MOVIE(FILE_INDEX).SUBTITLE(MOVIE(FILE_INDEX).SUBTITLE_STREAMS).CODEC_NAME_LONG = FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim.ToLower

                                ' LANGUAGE
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("tag:language=") Then MOVIE(FILE_INDEX).SUBTITLE(MOVIE(FILE_INDEX).SUBTITLE_STREAMS).LANGUAGE = FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim.ToLower

                                ' TITLE
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("tag:title=") Then MOVIE(FILE_INDEX).SUBTITLE(MOVIE(FILE_INDEX).SUBTITLE_STREAMS).TITLE = FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim.ToLower

                                ' DEFAULT
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("disposition:default=") AndAlso FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim.ToLower = "1" Then MOVIE(FILE_INDEX).SUBTITLE(MOVIE(FILE_INDEX).SUBTITLE_STREAMS).DISPOSITION_DEFAULT = True

                                ' FORCED
                                If FF_RESULT(F_INDEX_2).ToLower.StartsWith("disposition:forced=") AndAlso FF_RESULT(F_INDEX_2).Substring(FF_RESULT(F_INDEX_2).IndexOf("=") + 1).Trim.ToLower = "1" Then MOVIE(FILE_INDEX).SUBTITLE(MOVIE(FILE_INDEX).SUBTITLE_STREAMS).DISPOSITION_FORCED = True

                            Next

                            ' SET BITMAP / TEXT BASED
                            Select Case MOVIE(FILE_INDEX).SUBTITLE(MOVIE(FILE_INDEX).SUBTITLE_STREAMS).CODEC_NAME_SHORT
                                ' Text-based codecs from the subtitle list are marked as not
                                ' bitmap; hdmv_pgs_subtitle, dvd_subtitle and dvb_subtitle keep
                                ' BITMAP True.
                                Case "srt", "subrip", "ssa", "ass", "mov_text"
                                    MOVIE(FILE_INDEX).SUBTITLE(MOVIE(FILE_INDEX).SUBTITLE_STREAMS).BITMAP = False
                                Case Else
                                    MOVIE(FILE_INDEX).SUBTITLE(MOVIE(FILE_INDEX).SUBTITLE_STREAMS).BITMAP = True
                            End Select

                            ' INCREASE STREAM COUNT FOR THIS USE TYPE
                            MOVIE(FILE_INDEX).SUBTITLE_STREAMS += 1

                            ' INCREASE INDEX
                            SUB_INDEX = SUB_INDEX + 1

                    End Select

                End If
            Next

            ' IS THERE NO VIDEO STREAM !?
            If MOVIE(FILE_INDEX).VIDEO_STREAMS = 0 Then INPUT_FINISH(APP.INPUT_INVALID) : Return

            ' SUCCESS!
            INPUT_FINISH(APP.INPUT_OK)

        Catch ex As Exception
            ' A parsing exception, such as a non-numeric width or a frame rate without a slash,
            ' ends here; INPUT_FINISH is then not called, so no job is added and no further file
            ' of a batch is scanned.
            DIALOG_ERROR(ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Linear, exact and case-sensitive comparison of the whole name against each entry; anything
    ''' not listed returns False.
    ''' </summary>
    Private Function SUPPORTED_F(TYPE As String) As Boolean
        For Each FORMAT As String In TXT_VALID_FORMAT.FORMAT
            If TYPE = FORMAT Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Same exact lookup as SUPPORTED_F over the video list, as are the audio and subtitle versions
    ''' below; the parser lower-cases codec names before calling them, which matches the lower-case
    ''' entries.
    ''' </summary>
    Private Function SUPPORTED_V(CODEC As String) As Boolean
        For Each VIDEO_CODEC In TXT_VALID_CODEC.VIDEO
            If CODEC = VIDEO_CODEC Then Return True
        Next
        Return False
    End Function
    Private Function SUPPORTED_A(CODEC As String) As Boolean
        For Each AUDIO_CODEC In TXT_VALID_CODEC.AUDIO
            If CODEC = AUDIO_CODEC Then Return True
        Next
        Return False
    End Function
    Private Function SUPPORTED_S(CODEC As String) As Boolean
        For Each SUBTITLE_CODEC In TXT_VALID_CODEC.SUBTITLE
            If CODEC = SUBTITLE_CODEC Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Single exit of every scan. Error and cancel give feedback, hold the button state for about a
    ''' second, reset the buttons and drop the worker. After that, INPUT_INVALID and INPUT_OK mean
    ''' different things by B4_STATE: in single-file mode (INPUT_FILE) the scan ends here, otherwise
    ''' the batch moves to the next listed path.
    ''' </summary>
    Private Sub INPUT_FINISH(FEEDBACK As APP)

        ' BACKGROUND WORKER THROWED AN ERROR
        If FEEDBACK = APP.INPUT_ERROR Then
            My.Computer.Audio.Play(My.Resources.NOTIFY_DIALOG, AudioPlayMode.Background)
            T_SLIDER_START("THE  BACKGROUND  WORKER  THREAD  ISSUED  AN  ERROR!")
            BUTTONS(APP.INPUT_ERROR)
            ' 100 sleeps of 10 ms with DoEvents between them keep the error state on screen for
            ' about one second while the window still processes messages.
            For I = 0 To 99 : Threading.Thread.Sleep(10) : Application.DoEvents() : Next
            BUTTONS(APP.NORMAL)
            ' Disposed here because the completion handler returns before its own disposal on the
            ' error and cancel paths.
            FF_INPUT.Dispose() : FF_INPUT = Nothing ' CLEAR BACKGROUND WORKER
            Return
        End If

        ' THE USER CANCEL THE INPUT SCAN PROCESS
        If FEEDBACK = APP.INPUT_CANCEL Then
            My.Computer.Audio.Play(My.Resources.NOTIFY_DIALOG, AudioPlayMode.Background)
            For I = 0 To 99 : Threading.Thread.Sleep(10) : Application.DoEvents() : Next
            BUTTONS(APP.NORMAL)
            FF_INPUT.Dispose() : FF_INPUT = Nothing ' CLEAR BACKGROUND WORKER
            Return
        End If

        ' FIRST INPUT FILE SELECTED ISN'T A VALID MEDIA!
        If B4_STATE = APP.INPUT_FILE And FEEDBACK = APP.INPUT_INVALID Then
            My.Computer.Audio.Play(My.Resources.NOTIFY_DIALOG, AudioPlayMode.Background)
            T_SLIDER_START("THE  INPUT  FILE  IS  NOT  COMPATIBLE  WITH  BOX4!")
            ' Invalid input in single-file mode: no job is added and FILE_INDEX is not advanced,
            ' so the next scan writes over the same MOVIE slot.
            BUTTONS(APP.INPUT_INVALID)
            For I = 0 To 99 : Threading.Thread.Sleep(10) : Application.DoEvents() : Next
            BUTTONS(APP.NORMAL)
            Return
        End If

        ' FIRST MEDIA ADDED SUCCESSFULLY
        If B4_STATE = APP.INPUT_FILE And FEEDBACK = APP.INPUT_OK Then
            ' JOB_ADD advances FILE_INDEX, which keeps this entry and frees the next slot.
            JOB_ADD(FILE_INDEX)     ' ADD THIS SINGLE FILE
            BUTTONS(APP.NORMAL)     ' BACK TO NORMAL
            Return
        End If

        ' FEEDBACK
        If FEEDBACK = APP.INPUT_OK Then JOB_ADD(FILE_INDEX)

        ' SELECTING MULTIPE INPUT FILES -> NEXT!
        INPUT_FILE_LIST_INDEX = INPUT_FILE_LIST_INDEX + 1

        ' IS THIS THE END? CLEAN UP AND RETURN
        If INPUT_FILE_LIST_INDEX = INPUT_FILE_LIST.Count Then BUTTONS(APP.NORMAL) : Return

        ' LIMIT IS REACTHED!
        If FILE_INDEX > INPUT_FILE_LIMIT - 1 Then BUTTONS(APP.NORMAL) : Return

        ' SET NEXT FILE USING FILE_INDEX
        MOVIE(FILE_INDEX).INPUT.FOLDER = Path.GetDirectoryName(INPUT_FILE_LIST(INPUT_FILE_LIST_INDEX))
        ' Reaching this point means the list still has paths and FILE_INDEX is within
        ' INPUT_FILE_LIMIT; with a limit of 10, slots 0 to 9 are allowed. A rejected file did not
        ' advance FILE_INDEX, so the next path overwrites that file's slot.
        MOVIE(FILE_INDEX).INPUT.FILE = Path.GetFileName(INPUT_FILE_LIST(INPUT_FILE_LIST_INDEX))
        MOVIE(FILE_INDEX).OUTPUT.FOLDER = My.Settings.FOLDER_OUTPUT
        ' Output folder and profile come from saved settings; JOB_ADD later replaces the profile
        ' with PROFILE_GLOBAL.
        MOVIE(FILE_INDEX).OUTPUT.PROFILE = My.Settings.PROFILE
        ' Starts the next scan; the batch continues from that scan's completion handler.
        INPUT_SCAN()

    End Sub
    ''' <summary>
    ''' Builds the job panel for MOVIE(J), applies the default audio and subtitle selection, then
    ''' advances FILE_INDEX and grows MOVIE by one slot. It is called with J equal to FILE_INDEX.
    ''' </summary>
    Private Sub JOB_ADD(J As Integer)
        Try
            ' SET THE RIGHT POSITION FOR THIS JOB
            Dim JOB_TOP As Integer = 0
            ' Panels are stacked: each starts 4 pixels below the bottom of the previous job's
            ' panel, and the first sits at the top.
            If J <> 0 Then JOB_TOP = MOVIE(J - 1).JOB.Top + MOVIE(J - 1).JOB.Height + 4

            ' CREATE A NEW JOB GUI
            MOVIE(J).JOB = New UC_JOB With {
                .Parent = MAIN.P_BODY,
                .Visible = False,
                .Tag = J,
                .Left = 0,
                .Top = JOB_TOP
            }

            ' FILE IS ENABLE BY DEFAULT
            MOVIE(J).ENABLED = True
            ' The panel and its enabled marker stay hidden until every field below is filled, then
            ' both are shown together.
            MOVIE(J).JOB.P_ENABLED.Visible = False
            MOVIE(J).JOB.P_ENABLED.BackColor = Color.FromArgb(50, 175, 50)

            ' GLOBAL PROFILE FROM SETUP
            MOVIE(J).OUTPUT.PROFILE = PROFILE_GLOBAL
            ' The button caption is the upper-cased name looked up by the profile index.
            MOVIE(J).JOB.B_PROFILE.Text = TXT_BUTTON.NAME(MOVIE(J).OUTPUT.PROFILE).ToUpper

            ' SET THE GEREAL STREAM SELECTION
            If MOVIE(J).AUDIO_STREAMS Then

                ' FIRST WE AS AUDIO AS PER DEFAULT
                For AS_INDEX = 0 To MOVIE(J).AUDIO_STREAMS - 1
                    ' SET CODEC, BITRATE TO DEFAULT AND ADJUST DOWNMIX PER ISO 23003
                    MOVIE(J).AUDIO(AS_INDEX).CODEC = PROFILES(MOVIE(J).OUTPUT.PROFILE).CODEC_2
                    ' The audio block runs only when AUDIO_STREAMS is nonzero, which converts to
                    ' True. Every kept audio stream first gets the profile's secondary settings
                    ' (CODEC_2, BPS_2, DAN_2); streams picked by the selection below are switched
                    ' to the primary CODEC, BPS and DAN.
                    MOVIE(J).AUDIO(AS_INDEX).BPS = PROFILES(MOVIE(J).OUTPUT.PROFILE).BPS_2
                    MOVIE(J).AUDIO(AS_INDEX).DAN = PROFILES(MOVIE(J).OUTPUT.PROFILE).DAN_2
                Next

                ' B4.AUDIO_DEFAULT decides which streams start enabled; all streams start disabled
                ' from parsing.
                Select Case B4.AUDIO_DEFAULT
                    ' NONE leaves every audio stream disabled with the secondary settings.
                    Case SELECTION.NONE

                    Case SELECTION.FIRST

                        ' SELECT FIRST AUDIO AS DEFAULT
                        MOVIE(J).AUDIO(0).ENABLED = True
                        MOVIE(J).AUDIO(0).CODEC = PROFILES(MOVIE(J).OUTPUT.PROFILE).CODEC
                        MOVIE(J).AUDIO(0).BPS = PROFILES(MOVIE(J).OUTPUT.PROFILE).BPS
                        MOVIE(J).AUDIO(0).DAN = PROFILES(MOVIE(J).OUTPUT.PROFILE).DAN

                    Case SELECTION.LANGUAGE

                        ' SELECT AS PER PREFERED LANGUAGE
                        For AS_INDEX = 0 To MOVIE(J).AUDIO_STREAMS - 1
                            ' The lower-cased language tag is compared with ISO369_CODE of the
                            ' preferred entry; every matching stream is enabled, not just the
                            ' first.
                            If MOVIE(J).AUDIO(AS_INDEX).LANGUAGE = ISO369_CODE(B4.AUDIO_ISO369) Then
                                MOVIE(J).AUDIO(AS_INDEX).ENABLED = True
                                MOVIE(J).AUDIO(AS_INDEX).CODEC = PROFILES(MOVIE(J).OUTPUT.PROFILE).CODEC
                                MOVIE(J).AUDIO(AS_INDEX).BPS = PROFILES(MOVIE(J).OUTPUT.PROFILE).BPS
                                MOVIE(J).AUDIO(AS_INDEX).DAN = PROFILES(MOVIE(J).OUTPUT.PROFILE).DAN
                            End If
                        Next

                        ' NO AUDIO SELECTED YET - SELECT FIRST
                        For AS_INDEX = 0 To MOVIE(J).AUDIO_STREAMS - 1
                            ' Exit Select leaves the whole Select Case once any stream is enabled,
                            ' skipping the fallback below; with no match, AUDIO(0) is enabled
                            ' instead, e.g. a file whose two tracks carry other languages gets its
                            ' first track.
                            If MOVIE(J).AUDIO(AS_INDEX).ENABLED Then Exit Select
                        Next

                        ' SELECT FIRST AUDIO AS DEFAULT
                        MOVIE(J).AUDIO(0).ENABLED = True
                        MOVIE(J).AUDIO(0).CODEC = PROFILES(MOVIE(J).OUTPUT.PROFILE).CODEC
                        MOVIE(J).AUDIO(0).BPS = PROFILES(MOVIE(J).OUTPUT.PROFILE).BPS
                        MOVIE(J).AUDIO(0).DAN = PROFILES(MOVIE(J).OUTPUT.PROFILE).DAN

                    Case SELECTION.ALL
                        ' ALL enables every kept audio stream with the primary settings.
                        For AS_INDEX = 0 To MOVIE(J).AUDIO_STREAMS - 1
                            MOVIE(J).AUDIO(AS_INDEX).ENABLED = True
                            MOVIE(J).AUDIO(AS_INDEX).CODEC = PROFILES(MOVIE(J).OUTPUT.PROFILE).CODEC
                            MOVIE(J).AUDIO(AS_INDEX).BPS = PROFILES(MOVIE(J).OUTPUT.PROFILE).BPS
                            MOVIE(J).AUDIO(AS_INDEX).DAN = PROFILES(MOVIE(J).OUTPUT.PROFILE).DAN
                        Next
                End Select
            End If

            ' SET SUBTITLE TO STREAM SELECTION
            If MOVIE(J).SUBTITLE_STREAMS Then

                ' The subtitle block runs only when SUBTITLE_STREAMS is nonzero; subtitles receive
                ' only the enabled flag, no codec settings.
                Select Case B4.SUBTITLE_DEFAULT
                    Case SELECTION.NONE

                    Case SELECTION.FIRST

                        ' SELECT FIRST SUBTITLE AS DEFAULT
                        MOVIE(J).SUBTITLE(0).ENABLED = True

                    Case SELECTION.LANGUAGE

                        ' SELECT AS PER PREFERED LANGUAGE
                        For S_INDEX = 0 To MOVIE(J).SUBTITLE_STREAMS - 1
                            ' Same language comparison as for audio, against B4.SUBTITLE_ISO369;
                            ' every matching subtitle is enabled.
                            If MOVIE(J).SUBTITLE(S_INDEX).LANGUAGE = ISO369_CODE(B4.SUBTITLE_ISO369) Then MOVIE(J).SUBTITLE(S_INDEX).ENABLED = True
                        Next

                        ' ANY SUBTITLE SELECTED?
                        For S_INDEX = 0 To MOVIE(J).SUBTITLE_STREAMS - 1
                            ' Unlike audio there is no fallback: when nothing matched, SUBTITLE(0)
                            ' is set False and all subtitles stay disabled.
                            If MOVIE(J).SUBTITLE(S_INDEX).ENABLED = True Then Exit Select
                        Next

                        ' KEEP FIRST SUBTITLE DISABLED
                        MOVIE(J).SUBTITLE(0).ENABLED = False


                    Case SELECTION.ALL
                        ' SELECT THEM ALL
                        For S_INDEX = 0 To MOVIE(J).SUBTITLE_STREAMS - 1
                            MOVIE(J).SUBTITLE(S_INDEX).ENABLED = True
                        Next
                End Select

            End If

            ' SET GUI INPUT / OUTPUT (STORED AS FILE NAME ONLY)
            MOVIE(J).JOB.B_INPUT.Text = "          " & MOVIE(J).INPUT.FILE
            MOVIE(J).JOB.L_INPUT.Text = MOVIE(J).INPUT.FOLDER
            ' Only the name is stored: the input's base name gets the extension from
            ' OUTPUT_EXTENSION(J), and the folder lives separately in OUTPUT.FOLDER.
            MOVIE(J).OUTPUT.FILE = Path.ChangeExtension(MOVIE(J).INPUT.FILE, OUTPUT_EXTENSION(J))
            MOVIE(J).JOB.B_OUTPUT.Text = "          " & MOVIE(J).OUTPUT.FILE
            MOVIE(J).JOB.L_OUTPUT.Text = MOVIE(J).OUTPUT.FOLDER

            ' ADD THE JOB NUMBER TO GUI THEN SELECT IT PER DEFAULT
            MOVIE(J).JOB.L_JN.Text = (J + 1).ToString("0#")
            ' "0#" pads the shown job number to two digits: J = 0 shows 01 and J = 11 shows 12.
            MOVIE(J).JOB.P_JN.BackColor = Color.FromArgb(50, 175, 50)

            ' DEFAULT SETTINGS
            MOVIE(J).OUTPUT.MP4_FAST_START = False
            ' Fast start is off by default, and its panel shows the off color.
            MOVIE(J).JOB.P_FASTSTART.BackColor = Color.FromArgb(38, 39, 40)

            ' SHOW THE JOB
            MOVIE(J).JOB.Visible = True
            MOVIE(J).JOB.P_ENABLED.Visible = True

            ' SCROLL IF OUT OF VIEW
            If FILE_INDEX >= 4 Then MAIN.P_BODY.AutoScrollPosition = New Point(0, (78 * (FILE_INDEX - 3)))

            ' INCRAESE COUNTER AND EXPAND ARRAY
            FILE_INDEX = FILE_INDEX + 1
            ' MOVIE grows so the slot at the new FILE_INDEX exists for the next scan; after each
            ' added job the array's upper bound equals FILE_INDEX. The scroll step above moves 78
            ' pixels per job past the fourth, so FILE_INDEX 5 scrolls to 156.
            ReDim Preserve MOVIE(FILE_INDEX)

        Catch ex As Exception
            ' A failure while building the panel skips the FILE_INDEX increment, so the slot is
            ' reused.
            DIALOG_ERROR(ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Each start adds the tick handler and FLASH_FOOTER_STOP removes it, so starts and stops must
    ''' alternate or handlers stack up. The 25 ms interval gives up to 40 color changes per second.
    ''' </summary>
    Private Sub FLASH_FOOTER_START()
        AddHandler T_FLASH.Tick, AddressOf T_FLASH_Tick
        T_FLASH.Interval = 25
        T_FLASH.Start()
    End Sub
    ''' <summary>
    ''' Public so other code can end the flashing as well; restores the footer's resting color after
    ''' the timer stops.
    ''' </summary>
    Public Sub FLASH_FOOTER_STOP()
        T_FLASH.Stop()
        RemoveHandler T_FLASH.Tick, AddressOf T_FLASH_Tick
        T_FLASH.Dispose()
        MAIN.P_FOOTER.BackColor = Color.FromArgb(32, 32, 36)
    End Sub

    ''' <summary>
    ''' Each tick picks an independent random value for every channel, so the footer color jumps
    ''' rather than fades.
    ''' </summary>
    Private Sub T_FLASH_Tick(obj As Object, e As EventArgs)
        Dim R As Integer = RGB_RANDOM(1, 200)
        Dim G As Integer = RGB_RANDOM(1, 200)
        Dim B As Integer = RGB_RANDOM(1, 200)
        MAIN.P_FOOTER.BackColor = Color.FromArgb(R, G, B)
    End Sub

    ''' <summary>
    ''' Static keeps one Random for all calls, so successive colors come from one sequence; the
    ''' upper bound of Next is exclusive, so (1, 200) yields 1 to 199.
    ''' </summary>
    Private Function RGB_RANDOM(MIN As Integer, MAX As Integer) As Integer
        Static Random As New Random
        Return Random.Next(MIN, MAX)
    End Function

End Module
