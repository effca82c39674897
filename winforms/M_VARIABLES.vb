' Holds the program's shared state as module-level fields: the data folder path, a StringBuilder
' log, the input file list, one record per loaded file in MOVIE, and the batch defaults in B4.
' Each ACTIVE_FILE bundles the ffprobe results for its input (container data, one video stream,
' and audio and subtitle arrays with their counts), the chosen output settings and the job's
' controls. The option enums carry user choices. The language tables turn a three-letter stream
' code into display names.
Imports System.IO
Imports System.Text

Module M_VARIABLES
    ''' <summary>
    ''' Joins the common application data folder and the name with the platform separator and leaves
    ''' no trailing separator, so callers must add one before a file name. On a typical Windows
    ''' setup this gives C:\ProgramData\clone.AD.
    ''' </summary>
    Public DATA_FOLDER As String = _
        Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) _
        & IO.Path.DirectorySeparatorChar _
        & "clone.AD"

    Public FF_LOG As New StringBuilder
    ''' <summary>
    ''' The job slot being scanned and the count of jobs added.
    ''' </summary>
    Public FILE_INDEX As Integer
    Public B4 As B4_SETTINGS
    Public PROFILE_GLOBAL As M_PROFILES.PROFILE
    Public INPUT_DIALOG_INDEX As Integer

    ''' <summary>
    ''' INPUT_FILE_LIST and MOVIE are declared without bounds, so they stay Nothing until code
    ''' ReDims them.
    ''' </summary>
    Public Const INPUT_FILE_LIMIT As Integer = 99
    Public INPUT_FILE_LIST() As String
    Public INPUT_FILE_LIST_INDEX As Integer
    Public INPUT_JOB_LIST_COUNT As Integer
    Public MOVIE() As ACTIVE_FILE
    Public TRACK As JOB_TRACKS

    ''' <summary>
    ''' ISO 639-2 codes as ffprobe reports a stream language, with their English and native names
    ''' at the same index.
    ''' </summary>
    Public ISO369_CODE() As String = {"ara", "bul", "chi", "cze", "dan", "dut", "eng", "est", "fin", "fre", "ger", "gre", "heb", "hin", "hrv", "hun", "ice", "ind", "ita", "jpn", "kor", "lav", "lit", "may", "nor", "per", "pol", "por", "rum", "rus", "slo", "slv", "spa", "srp", "swe", "tha", "tur", "ukr", "und", "vie"}
    ''' <summary>
    ''' The codes are in ascending order, so Array.BinarySearch works on ISO369_CODE. The English
    ''' names are not sorted (Croatian follows Hindi), so look up by code, not by name. All three
    ''' arrays hold 40 entries, and "und" maps to Undetermined at index 38. A new language must go
    ''' in at the same index in all three.
    ''' </summary>
    Public ISO369_ENGLISH() As String = {"Arabic", "Bulgarian", "Chinese", "Czech", "Danish", "Dutch", "English", "Estonian", "Finnish", "French", "German", "Greek", "Hebrew", "Hindi", "Croatian", "Hungarian", "Icelandic", "Indonesian", "Italian", "Japanese", "Korean", "Latvian", "Lithuanian", "Malay", "Norwegian", "Persian", "Polish", "Portuguese", "Romanian", "Russian", "Slovak", "Slovenian", "Spanish", "Serbian", "Swedish", "Thai", "Turkish", "Ukrainian", "Undetermined", "Vietnamese"}
    Public ISO369_NATIVE() As String = {"العربية", "български", "中文", "čeština", "dansk", "Nederlands", "English", "eesti", "suomi", "français", "Deutsch", "ελληνικά", "עברית", "हिन्दी", "hrvatski", "magyar", "íslenska", "Bahasa Indonesia", "italiano", "日本語", "한국어", "latviešu", "lietuvių", "Bahasa Melayu", "norsk", "فارسی", "polski", "português", "română", "русский", "slovenčina", "slovenščina", "español", "српски", "svenska", "ไทย", "Türkçe", "українська", "undetermined", "Tiếng Việt"}

    ''' <summary>
    ''' Being a Structure, a MOVIE element is copied when assigned to a local, so changes must be
    ''' written back through MOVIE(i). AUDIO and SUBTITLE start as Nothing.
    ''' </summary>
    Structure ACTIVE_FILE
        Dim ENABLED As Boolean
        Dim INPUT As INPUT
        Dim OUTPUT As OUTPUT
        Dim VIDEO_STREAMS As Integer
        Dim VIDEO As FF_VIDEO
        Dim AUDIO_STREAMS As Integer
        Dim AUDIO() As FF_AUDIO
        Dim SUBTITLE_STREAMS As Integer
        Dim SUBTITLE() As FF_SUBTITLE
        Dim JOB As UC_JOB
        Dim JOB_ENCODE As UC_ENCODE
        Dim JOB_PROGRESS As UC_PROGRESS
    End Structure

    Structure JOB_TRACKS
        Dim VIDEO As UC_TRACK_V
        Dim AUDIO_HEADER As UC_TRACK_A_HEADER
        Dim AUDIO() As UC_TRACK_A
        Dim SUBTITLE_HEADER As UC_TRACK_S_HEADER
        Dim SUBTITLE() As UC_TRACK_S
    End Structure

#Region "Options"
    ''' <summary>
    ''' Enum members number from 0 in declared order, so an unset field takes the first member: MKV
    ''' here, NONE for SELECTION, MULTIPLE for THREAD, AAC for A_CODEC, K224 for A_BPS and ENABLED
    ''' for A_DAN.
    ''' </summary>
    Enum O_CONTAINER
        MKV
        MP4
    End Enum

    Enum SELECTION
        NONE
        FIRST
        LANGUAGE
        ALL
    End Enum

    Enum THREAD
        MULTIPLE
        THROTTLED
    End Enum

    Enum A_CODEC
        AAC
        MP3
        COPY
    End Enum

    ''' <summary>
    ''' A larger value means a lower bitrate: K224 is 0 and K096 is 4.
    ''' </summary>
    Enum A_BPS
        K224
        K192
        K160
        K128
        K096
    End Enum

    Enum A_DAN
        ENABLED
        DISABLED
    End Enum

    ''' <summary>
    ''' A new B4_SETTINGS starts with MULTIPLE threads, no default audio or subtitle selection, and
    ''' both language indexes at 0.
    ''' </summary>
    Structure B4_SETTINGS
        Dim THREADS As THREAD
        Dim AUDIO_DEFAULT As SELECTION
        Dim AUDIO_ISO369 As Integer
        Dim SUBTITLE_DEFAULT As SELECTION
        Dim SUBTITLE_ISO369 As Integer
    End Structure
#End Region

#Region "FFMPEG"
    Structure INPUT
        Dim FOLDER As String
        Dim FILE As String
        Dim FF_FORMAT As FF_FORMAT
    End Structure

    Structure OUTPUT
        Dim FOLDER As String
        Dim FILE As String
        Dim PROFILE As M_PROFILES.PROFILE
        Dim CONTAINER As O_CONTAINER
        Dim MP4_FAST_START As Boolean
    End Structure

#Region "ffProbe"
    Structure FF_FORMAT
        Dim STREAMS As Integer
        Dim FORMAT_NAME_SHORT As String
        Dim DURATION As Integer
        Dim DURATION_FORMATTED As String
        Dim SIZE As Integer
        Dim TOTAL_FRAMES As Integer
    End Structure

    Structure FF_VIDEO
        ' STREAM #0:0: Video: 
        ' h264 (High), yuv420p, 1920x1080 [SAR 1:1 DAR 16:9], 30 fps, 30 tbr,
        ' 1k tbn, 60 tbc (default)

        Dim STREAM As Integer
        Dim INDEX As Integer
        Dim CODEC_NAME_SHORT As String
        Dim PROFILE As String
        Dim LEVEL As String
        Dim WIDTH As Integer
        Dim HEIGHT As Integer
        ''' <summary>
        ''' The aspect ratios and frame rate stay as text in the form shown above, such as "16:9"
        ''' and "30", rather than as numbers.
        ''' </summary>
        Dim SAR As String
        Dim DAR As String
        Dim FPS As String
    End Structure

    Structure FF_SUBTITLE
        ' STREAM #0:2(spa): Subtitle: dvd_subtitle (mpa [0][0][0] / 0x0020), 
        ' 720x480
        ' Metadata:
        ' title           : spa

        Dim ENABLED As Boolean
        Dim STREAM As Integer
        Dim INDEX As Integer
        Dim CODEC_NAME_SHORT As String
        Dim CODEC_NAME_LONG As String
        Dim LANGUAGE As String
        Dim TITLE As String
        Dim DISPOSITION_DEFAULT As Boolean
        Dim DISPOSITION_FORCED As Boolean
        Dim BITMAP As Boolean
    End Structure

    Structure FF_AUDIO
        ' Stream #0:1(spa): Audio: ac3, 48000 Hz, 5.1(side), fltp, 448 kb/s
        ' Metadata:
        ' title           : Spanish Mono
        ' Stream #0:2(eng): Audio: ac3, 48000 Hz, 5.1(side), fltp, 448 kb/s
        ' (default) (forced)Metadata:
        ' title           : English Mono
        ' language        : eng
        ' handler_name    : SoundHandler
        ' Stream #0:3: Audio: ac3, 48000 Hz, 5.1(side), fltp, 448 kb/s
        ' Metadata:
        ' rotate          : 180

        Dim ENABLED As Boolean
        Dim STREAM As Integer
        Dim INDEX As Integer
        Dim CODEC_NAME_SHORT As String
        Dim HZ As String
        Dim CH As Integer
        Dim CH_LAYOUT As String
        Dim BITRATE As Integer
        Dim LANGUAGE As String
        Dim TITLE As String
        Dim DISPOSITION_DEFAULT As Boolean
        ''' <summary>
        ''' These three fields use the option enums rather than probe values, so they hold the
        ''' output choice for this track.
        ''' </summary>
        Dim CODEC As A_CODEC
        Dim BPS As A_BPS
        Dim DAN As A_DAN
    End Structure
#End Region
#End Region
End Module
