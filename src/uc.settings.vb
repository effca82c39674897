' A WPF user control that loads the application's stored settings from My.Settings, keeps a
' checked copy of each in its own properties, and shows them on its labels and check images.
' SETTINGS_INITIALISE must run first. Its four INITIALISE_ helpers range-check each stored value,
' fall back to a default when it is out of range, and write the result back to My.Settings; only
' then is Save called once. After that, each click handler changes one property and mirrors it
' into My.Settings. Track cycles, language picks, option toggles, the output folder and the
' DAN_N/C/B toggles save at once. The other filter values are edited through a separate _Filters
' dialog per setting, and the exit button removes the control from the main window's BODY panel.
Imports System.Windows
Imports System.Windows.Forms
Imports System.IO

Public Class UC_SETTINGS

    ''' <summary>
    ''' The numeric order 0 to 3 matters: TRACK_DISPLAY is indexed by these values, the initialisers
    ''' accept only NONE to ALL, and the track click handlers step through them in this order.
    ''' </summary>
    Public Enum TRACK
        NONE
        FIRST
        LANGUAGE
        ALL
    End Enum

    ''' <summary>
    ''' Labels indexed by TRACK value, so entry n must match the enum member with value n; for
    ''' example, TRACK.LANGUAGE is 2 and shows "Language". Adding an enum member without a matching
    ''' entry here would make the display lookup throw IndexOutOfRangeException.
    ''' </summary>
    Private TRACK_DISPLAY As String() = {"None", "First", "Language", "All"}

    ''' <summary>
    ''' Set to an empty string on every initialisation and never written to My.Settings; nothing in
    ''' this control assigns it otherwise.
    ''' </summary>
    Private _Settings_Input_File As String
    Property Settings_Input_File As String
        Get
            Return _Settings_Input_File
        End Get
        Set(value As String)
            _Settings_Input_File = value
        End Set
    End Property

    Private _Settings_Input_Folder As String
    Property Settings_Input_Folder As String
        Get
            Return _Settings_Input_Folder
        End Get
        Set(value As String)
            _Settings_Input_Folder = value
        End Set
    End Property

    Private _Settings_Output_Folder As String
    Property Settings_Output_Folder As String
        Get
            Return _Settings_Output_Folder
        End Get
        Set(value As String)
            _Settings_Output_Folder = value
        End Set
    End Property

    ''' <summary>
    ''' Stored in My.Settings.AUDIO_TRACK as its integer value and checked against NONE to ALL when
    ''' loaded, so the handlers can rely on it being one of the four members.
    ''' </summary>
    Private _Settings_Audio_Track As TRACK
    Property Settings_Audio_Track As TRACK
        Get
            Return _Settings_Audio_Track
        End Get
        Set(value As TRACK)
            _Settings_Audio_Track = value
        End Set
    End Property

    ''' <summary>
    ''' Index in the range 0 to 184, defaulting to 40 when the stored value falls outside it. It is
    ''' passed to DictLanguageDisplayLong for the label and to the language dialog as its starting
    ''' choice.
    ''' </summary>
    Private _Settings_Audio_Language As Integer
    Property Settings_Audio_Language As Integer
        Get
            Return _Settings_Audio_Language
        End Get
        Set(value As Integer)
            _Settings_Audio_Language = value
        End Set
    End Property

    Private _Settings_Subtitle_Track As TRACK
    Property Settings_Subtitle_Track As TRACK
        Get
            Return _Settings_Subtitle_Track
        End Get
        Set(value As TRACK)
            _Settings_Subtitle_Track = value
        End Set
    End Property

    Private _Settings_Subtitle_Language As Integer
    Property Settings_Subtitle_Language As Integer
        Get
            Return _Settings_Subtitle_Language
        End Get
        Set(value As Integer)
            _Settings_Subtitle_Language = value
        End Set
    End Property

    ''' <summary>
    ''' Copy of Settings_Subtitle_Language taken at initialisation. SUBTITLE_LANGUAGE_Click changes
    ''' only Settings_Subtitle_Language, so after a pick the two can differ until
    ''' SETTINGS_INITIALISE runs again.
    ''' </summary>
    Private _Settings_Subtitle_Language_Imported As Integer
    Property Settings_Subtitle_Language_Imported As Integer
        Get
            Return _Settings_Subtitle_Language_Imported
        End Get
        Set(value As Integer)
            _Settings_Subtitle_Language_Imported = value
        End Set
    End Property

    ''' <summary>
    ''' Persisted as OPTION_MP4_MOOV and shown on this panel only through its check image.
    ''' </summary>
    Private _Settings_Mp4_Moov As Boolean
    Property Settings_Mp4_Moov As Boolean
        Get
            Return _Settings_Mp4_Moov
        End Get
        Set(value As Boolean)
            _Settings_Mp4_Moov = value
        End Set
    End Property

    Private _Settings_Codec_Override As Boolean
    Property Settings_Codec_Override As Boolean
        Get
            Return _Settings_Codec_Override
        End Get
        Set(value As Boolean)
            _Settings_Codec_Override = value
        End Set
    End Property

    ''' <summary>
    ''' Besides its check image, this flag selects the wording of OUTPUT_FOLDER_TITLE.
    ''' </summary>
    Private _Settings_Path_Forced As Boolean
    Property Settings_Path_Forced As Boolean
        Get
            Return _Settings_Path_Forced
        End Get
        Set(value As Boolean)
            _Settings_Path_Forced = value
        End Set
    End Property

    ''' <summary>
    ''' The DAN_ and NORM_ values below are each clamped to their own inclusive range in
    ''' INITIALISE_FILTERS and shown there with a fixed number format.
    ''' </summary>
    Private _Settings_DAN_F As Integer
    Property Settings_DAN_F As Integer
        Get
            Return _Settings_DAN_F
        End Get
        Set(value As Integer)
            _Settings_DAN_F = value
        End Set
    End Property

    Private _Settings_DAN_G As Integer
    Property Settings_DAN_G As Integer
        Get
            Return _Settings_DAN_G
        End Get
        Set(value As Integer)
            _Settings_DAN_G = value
        End Set
    End Property

    Private _Settings_DAN_P As Double
    Property Settings_DAN_P As Double
        Get
            Return _Settings_DAN_P
        End Get
        Set(value As Double)
            _Settings_DAN_P = value
        End Set
    End Property

    Private _Settings_DAN_M As Double
    Property Settings_DAN_M As Double
        Get
            Return _Settings_DAN_M
        End Get
        Set(value As Double)
            _Settings_DAN_M = value
        End Set
    End Property

    Private _Settings_DAN_R As Double
    Property Settings_DAN_R As Double
        Get
            Return _Settings_DAN_R
        End Get
        Set(value As Double)
            _Settings_DAN_R = value
        End Set
    End Property

    Private _Settings_DAN_N As Integer
    Property Settings_DAN_N As Integer
        Get
            Return _Settings_DAN_N
        End Get
        Set(value As Integer)
            _Settings_DAN_N = value
        End Set
    End Property

    Private _Settings_DAN_C As Integer
    Property Settings_DAN_C As Integer
        Get
            Return _Settings_DAN_C
        End Get
        Set(value As Integer)
            _Settings_DAN_C = value
        End Set
    End Property

    Private _Settings_DAN_B As Integer
    Property Settings_DAN_B As Integer
        Get
            Return _Settings_DAN_B
        End Get
        Set(value As Integer)
            _Settings_DAN_B = value
        End Set
    End Property

    Private _Settings_DAN_S As Double
    Property Settings_DAN_S As Double
        Get
            Return _Settings_DAN_S
        End Get
        Set(value As Double)
            _Settings_DAN_S = value
        End Set
    End Property

    Private _Settings_NORM_I As Double
    Property Settings_NORM_I As Double
        Get
            Return _Settings_NORM_I
        End Get
        Set(value As Double)
            _Settings_NORM_I = value
        End Set
    End Property

    Private _Settings_NORM_LRA As Double
    Property Settings_NORM_LRA As Double
        Get
            Return _Settings_NORM_LRA
        End Get
        Set(value As Double)
            _Settings_NORM_LRA = value
        End Set
    End Property

    Private _Settings_NORM_TP As Double
    Property Settings_NORM_TP As Double
        Get
            Return _Settings_NORM_TP
        End Get
        Set(value As Double)
            _Settings_NORM_TP = value
        End Set
    End Property

    ''' <summary>
    ''' Loads, checks and shows every setting. The helpers run before the single Save at the end, so
    ''' any value replaced by a default during checking is persisted here. The three option booleans
    ''' need no range check and are read as stored.
    ''' </summary>
    Public Sub SETTINGS_INITIALISE()
        INITIALISE_PATHS()
        INITIALISE_AUDIO()
        INITIALISE_SUBTITLE()
        INITIALISE_FILTERS()

        Settings_Mp4_Moov = My.Settings.OPTION_MP4_MOOV
        Settings_Codec_Override = My.Settings.OPTION_CODEC_OVERRIDE
        Settings_Path_Forced = My.Settings.OPTION_PATH_FORCED

        ' Each option picks check_on or check_off from the application resources. The same choice
        ' is repeated in the option click handlers, so a change to the images must be made in both
        ' places.
        Select Case Settings_Mp4_Moov
            Case True
                OPTION_MP4_MOOV_CHECK.Source = New System.Windows.Media.Imaging.BitmapImage(New System.Uri("/BOX4;component/Resources/check_on.png", UriKind.RelativeOrAbsolute))
            Case Else
                OPTION_MP4_MOOV_CHECK.Source = New System.Windows.Media.Imaging.BitmapImage(New System.Uri("/BOX4;component/Resources/check_off.png", UriKind.RelativeOrAbsolute))
        End Select

        Select Case Settings_Codec_Override
            Case True
                OPTION_CODEC_OVERRIDE_CHECK.Source = New System.Windows.Media.Imaging.BitmapImage(New System.Uri("/BOX4;component/Resources/check_on.png", UriKind.RelativeOrAbsolute))
            Case Else
                OPTION_CODEC_OVERRIDE_CHECK.Source = New System.Windows.Media.Imaging.BitmapImage(New System.Uri("/BOX4;component/Resources/check_off.png", UriKind.RelativeOrAbsolute))
        End Select

        Select Case Settings_Path_Forced
            Case True
                OPTION_PATH_FORCED_CHECK.Source = New System.Windows.Media.Imaging.BitmapImage(New System.Uri("/BOX4;component/Resources/check_on.png", UriKind.RelativeOrAbsolute))
            Case Else
                OPTION_PATH_FORCED_CHECK.Source = New System.Windows.Media.Imaging.BitmapImage(New System.Uri("/BOX4;component/Resources/check_off.png", UriKind.RelativeOrAbsolute))
        End Select

        ' The title text follows the same flag as the check image above, so the two always agree
        ' after initialisation.
        Select Case Settings_Path_Forced
            Case True
                OUTPUT_FOLDER_TITLE.Text = "ALWAYS FORCED TO PATH SPECIFIED BELOW"
            Case Else
                OUTPUT_FOLDER_TITLE.Text = "ALWAYS USE LAST OUTPUT FOLDER SELECTED"
        End Select

        ' One Save covers all write-backs made by the INITIALISE_ helpers above, so the stored
        ' settings end up holding only in-range values.
        My.Settings.Save()
    End Sub

#Region "Paths"

    ''' <summary>
    ''' Both folders pass through CHECK_FOLDER_EXITS, and its result replaces what My.Settings held,
    ''' so the stored paths are the checked ones. Only the output folder is shown on this panel.
    ''' </summary>
    Private Sub INITIALISE_PATHS()
        Settings_Input_File = String.Empty
        Settings_Input_Folder = CHECK_FOLDER_EXITS(My.Settings.INPUT_FOLDER)
        Settings_Output_Folder = CHECK_FOLDER_EXITS(My.Settings.OUTPUT_FOLDER)

        My.Settings.INPUT_FOLDER = Settings_Input_Folder
        My.Settings.OUTPUT_FOLDER = Settings_Output_Folder

        OUTPUT_FOLDER_VALUE.Text = CHECK_FOLDER_DISPLAY(Settings_Output_Folder)
    End Sub

#End Region

#Region "Audio"

    ''' <summary>
    ''' Track falls back to FIRST and language to index 40 when the stored value lies outside its
    ''' inclusive range. For example, a stored AUDIO_TRACK of 7 becomes FIRST (1) and is shown as
    ''' "First".
    ''' </summary>
    Private Sub INITIALISE_AUDIO()

        ' The TRACK members widen to Integer for CheckLimitsInteger, and the result converts back
        ' to TRACK on assignment.
        Settings_Audio_Track = CheckLimitsInteger(My.Settings.AUDIO_TRACK, TRACK.NONE, TRACK.ALL, TRACK.FIRST)
        Settings_Audio_Language = CheckLimitsInteger(My.Settings.AUDIO_LANGUAGE, 0, 184, 40)

        ' This changes My.Settings only in memory; SETTINGS_INITIALISE saves it after all helpers
        ' have run.
        My.Settings.AUDIO_TRACK = Settings_Audio_Track
        My.Settings.AUDIO_LANGUAGE = Settings_Audio_Language

        AUDIO_TRACK_VALUE.Text = TRACK_DISPLAY(Settings_Audio_Track)
        AUDIO_LANGUAGE_VALUE.Text = DictLanguageDisplayLong(Settings_Audio_Language)

    End Sub

    ''' <summary>
    ''' Steps NONE to FIRST to LANGUAGE to ALL and back to NONE, one step per click, and saves at
    ''' once. A value outside the four members would match no case and stay unchanged, but
    ''' initialisation rules that out.
    ''' </summary>
    Private Sub AUDIO_TRACK_Click(sender As Object, e As RoutedEventArgs) Handles AUDIO_TRACK.Click
        Select Case Settings_Audio_Track
            Case TRACK.NONE
                Settings_Audio_Track = TRACK.FIRST
            Case TRACK.FIRST
                Settings_Audio_Track = TRACK.LANGUAGE
            Case TRACK.LANGUAGE
                Settings_Audio_Track = TRACK.ALL
            Case TRACK.ALL
                Settings_Audio_Track = TRACK.NONE
        End Select

        My.Settings.AUDIO_TRACK = Settings_Audio_Track
        My.Settings.Save()

        AUDIO_TRACK_VALUE.Text = TRACK_DISPLAY(Settings_Audio_Track)
    End Sub

    ''' <summary>
    ''' Opens the language picker in AUDIO mode, starting from the current audio language. After the
    ''' picker closes, Settings_Audio_Language is saved and shown again.
    ''' </summary>
    Private Sub AUDIO_LANGUAGE_Click(sender As Object, e As RoutedEventArgs) Handles AUDIO_LANGUAGE.Click
        Dim LANGUAGE As New _Language With {
            .Owner = Application.Current.MainWindow,
            .Opacity = 0,
            .LanguageSelection = _Language._Selection.AUDIO
        }

        LANGUAGE.LanguageInitialise(Settings_Audio_Language)

        ' ShowDialog blocks until the picker closes, so the lines below read the property only
        ' after any change made during the dialog. If nothing changed, the same value is saved
        ' again.
        LANGUAGE.ShowDialog()

        My.Settings.AUDIO_LANGUAGE = Settings_Audio_Language
        My.Settings.Save()

        AUDIO_LANGUAGE_VALUE.Text = DictLanguageDisplayLong(Settings_Audio_Language)

    End Sub

#End Region

#Region "Subtitle"

    ''' <summary>
    ''' Same pattern as INITIALISE_AUDIO, except that an out-of-range subtitle track falls back to
    ''' NONE rather than FIRST. The imported copy is taken from the already checked language.
    ''' </summary>
    Private Sub INITIALISE_SUBTITLE()
        Settings_Subtitle_Track = CheckLimitsInteger(My.Settings.SUBTITLE_TRACK, TRACK.NONE, TRACK.ALL, TRACK.NONE)
        Settings_Subtitle_Language = CheckLimitsInteger(My.Settings.SUBTITLE_LANGUAGE, 0, 184, 40)
        Settings_Subtitle_Language_Imported = Settings_Subtitle_Language

        My.Settings.SUBTITLE_TRACK = Settings_Subtitle_Track
        My.Settings.SUBTITLE_LANGUAGE = Settings_Subtitle_Language

        SUBTITLE_TRACK_VALUE.Text = TRACK_DISPLAY(Settings_Subtitle_Track)
        SUBTITLE_LANGUAGE_VALUE.Text = DictLanguageDisplayLong(Settings_Subtitle_Language)
    End Sub

    ''' <summary>
    ''' Same four-step cycle as AUDIO_TRACK_Click, applied to the subtitle track and its own
    ''' setting.
    ''' </summary>
    Private Sub SUBTITLE_TRACK_Click(sender As Object, e As RoutedEventArgs) Handles SUBTITLE_TRACK.Click
        Select Case Settings_Subtitle_Track
            Case TRACK.NONE
                Settings_Subtitle_Track = TRACK.FIRST
            Case TRACK.FIRST
                Settings_Subtitle_Track = TRACK.LANGUAGE
            Case TRACK.LANGUAGE
                Settings_Subtitle_Track = TRACK.ALL
            Case TRACK.ALL
                Settings_Subtitle_Track = TRACK.NONE
        End Select

        My.Settings.SUBTITLE_TRACK = Settings_Subtitle_Track
        My.Settings.Save()

        SUBTITLE_TRACK_VALUE.Text = TRACK_DISPLAY(Settings_Subtitle_Track)
    End Sub

    ''' <summary>
    ''' Same flow as AUDIO_LANGUAGE_Click, with the picker in SUBTITLE mode;
    ''' Settings_Subtitle_Language_Imported is left as it was.
    ''' </summary>
    Private Sub SUBTITLE_LANGUAGE_Click(sender As Object, e As RoutedEventArgs) Handles SUBTITLE_LANGUAGE.Click
        Dim LANGUAGE As New _Language With {
           .Owner = Application.Current.MainWindow,
           .Opacity = 0,
           .LanguageSelection = _Language._Selection.SUBTITLE
       }

        LANGUAGE.LanguageInitialise(Settings_Subtitle_Language)

        LANGUAGE.ShowDialog()

        My.Settings.SUBTITLE_LANGUAGE = Settings_Subtitle_Language
        My.Settings.Save()

        SUBTITLE_LANGUAGE_VALUE.Text = DictLanguageDisplayLong(Settings_Subtitle_Language)
    End Sub

#End Region

#Region "Options"

    ''' <summary>
    ''' Flips the flag and saves it before touching the UI, then swaps the check image to match the
    ''' new value.
    ''' </summary>
    Private Sub OPTION_MP4_MOOV_Click(sender As Object, e As RoutedEventArgs) Handles OPTION_MP4_MOOV.Click
        Settings_Mp4_Moov = Not Settings_Mp4_Moov
        My.Settings.OPTION_MP4_MOOV = Settings_Mp4_Moov
        My.Settings.Save()

        Select Case Settings_Mp4_Moov
            Case True
                OPTION_MP4_MOOV_CHECK.Source = New System.Windows.Media.Imaging.BitmapImage(New System.Uri("/BOX4;component/Resources/check_on.png", UriKind.RelativeOrAbsolute))
            Case Else
                OPTION_MP4_MOOV_CHECK.Source = New System.Windows.Media.Imaging.BitmapImage(New System.Uri("/BOX4;component/Resources/check_off.png", UriKind.RelativeOrAbsolute))
        End Select
    End Sub

    ''' <summary>
    ''' Same toggle, save and redraw sequence as OPTION_MP4_MOOV_Click.
    ''' </summary>
    Private Sub OPTION_CODEC_OVERRIDE_Click(sender As Object, e As RoutedEventArgs) Handles OPTION_CODEC_OVERRIDE.Click
        Settings_Codec_Override = Not Settings_Codec_Override
        My.Settings.OPTION_CODEC_OVERRIDE = Settings_Codec_Override
        My.Settings.Save()

        Select Case Settings_Codec_Override
            Case True
                OPTION_CODEC_OVERRIDE_CHECK.Source = New System.Windows.Media.Imaging.BitmapImage(New System.Uri("/BOX4;component/Resources/check_on.png", UriKind.RelativeOrAbsolute))
            Case Else
                OPTION_CODEC_OVERRIDE_CHECK.Source = New System.Windows.Media.Imaging.BitmapImage(New System.Uri("/BOX4;component/Resources/check_off.png", UriKind.RelativeOrAbsolute))
        End Select
    End Sub

    ''' <summary>
    ''' Besides the check image, the output-folder title is rewritten so it states which folder rule
    ''' is now in force. Both must follow the toggled value, as they do in SETTINGS_INITIALISE.
    ''' </summary>
    Private Sub OPTION_PATH_FORCED_Click(sender As Object, e As RoutedEventArgs) Handles OPTION_PATH_FORCED.Click
        Settings_Path_Forced = Not Settings_Path_Forced
        My.Settings.OPTION_PATH_FORCED = Settings_Path_Forced
        My.Settings.Save()

        Select Case Settings_Path_Forced
            Case True
                OPTION_PATH_FORCED_CHECK.Source = New System.Windows.Media.Imaging.BitmapImage(New System.Uri("/BOX4;component/Resources/check_on.png", UriKind.RelativeOrAbsolute))
            Case Else
                OPTION_PATH_FORCED_CHECK.Source = New System.Windows.Media.Imaging.BitmapImage(New System.Uri("/BOX4;component/Resources/check_off.png", UriKind.RelativeOrAbsolute))
        End Select

        Select Case Settings_Path_Forced
            Case True
                OUTPUT_FOLDER_TITLE.Text = "ALWAYS FORCED TO PATH SPECIFIED BELOW"
            Case Else
                OUTPUT_FOLDER_TITLE.Text = "ALWAYS USE LAST OUTPUT FOLDER SELECTED"
        End Select
    End Sub

    ''' <summary>
    ''' Lets the user choose the output folder, starting from the checked current folder in a tree
    ''' rooted at the Desktop. Cancelling leaves the property, My.Settings and the label as they
    ''' were.
    ''' </summary>
    Private Sub OUTPUT_FOLDER_Click(sender As Object, e As RoutedEventArgs) Handles OUTPUT_FOLDER.Click
        Using FOLDER_DIALOG As New FolderBrowserDialog With {
            .Description = "Please choose your required output folder." & Environment.NewLine & Environment.NewLine & "This is where your MKV and MP4 files will be saved.",
            .RootFolder = Environment.SpecialFolder.Desktop,
            .ShowNewFolderButton = True,
            .SelectedPath = CHECK_FOLDER_EXITS(Settings_Output_Folder)
            }
            ' Exit Sub inside the Using block still disposes the dialog.
            If FOLDER_DIALOG.ShowDialog() <> DialogResult.OK Then
                Exit Sub
            End If

            ' The chosen path goes through CHECK_FOLDER_EXITS again before it is stored, keeping
            ' the same rule as at start-up.
            Settings_Output_Folder = CHECK_FOLDER_EXITS(FOLDER_DIALOG.SelectedPath)

            My.Settings.OUTPUT_FOLDER = Settings_Output_Folder
            My.Settings.Save()
        End Using

        ' This runs after the Using block; on cancel it is never reached.
        OUTPUT_FOLDER_VALUE.Text = CHECK_FOLDER_DISPLAY(Settings_Output_Folder)
    End Sub

#End Region

#Region "Filters"

    ''' <summary>
    ''' Each value is clamped to an inclusive range, with a default for out-of-range input. For
    ''' example, a stored DAN_G of 2 is below 3 and becomes 31, while 301 is kept. DAN_N, DAN_C and
    ''' DAN_B are limited to 0 or 1, matching the two-state toggles further down.
    ''' </summary>
    Private Sub INITIALISE_FILTERS()
        Settings_DAN_F = CheckLimitsInteger(My.Settings.DAN_F, 10, 8000, 500)
        Settings_DAN_G = CheckLimitsInteger(My.Settings.DAN_G, 3, 301, 31)
        Settings_DAN_P = CheckLimitsDouble(My.Settings.DAN_P, 0.1, 1, 0.9)
        Settings_DAN_M = CheckLimitsDouble(My.Settings.DAN_M, 1, 100, 10)
        Settings_DAN_R = CheckLimitsDouble(My.Settings.DAN_R, 0, 1, 0)
        Settings_DAN_N = CheckLimitsInteger(My.Settings.DAN_N, 0, 1, 1)
        Settings_DAN_C = CheckLimitsInteger(My.Settings.DAN_C, 0, 1, 0)
        Settings_DAN_B = CheckLimitsInteger(My.Settings.DAN_B, 0, 1, 0)
        Settings_DAN_S = CheckLimitsDouble(My.Settings.DAN_S, 0, 30, 0)
        Settings_NORM_I = CheckLimitsDouble(My.Settings.NORM_I, -70, -5, -16)
        Settings_NORM_LRA = CheckLimitsDouble(My.Settings.NORM_LRA, 1, 20, 7)
        Settings_NORM_TP = CheckLimitsDouble(My.Settings.NORM_TP, -9, 0, -2)

        ' Write the checked values back so that My.Settings matches what the panel uses.
        My.Settings.DAN_F = Settings_DAN_F
        My.Settings.DAN_G = Settings_DAN_G
        My.Settings.DAN_P = Settings_DAN_P
        My.Settings.DAN_M = Settings_DAN_M
        My.Settings.DAN_R = Settings_DAN_R
        My.Settings.DAN_N = Settings_DAN_N
        My.Settings.DAN_C = Settings_DAN_C
        My.Settings.DAN_B = Settings_DAN_B
        My.Settings.DAN_S = Settings_DAN_S
        My.Settings.NORM_I = Settings_NORM_I
        My.Settings.NORM_LRA = Settings_NORM_LRA
        My.Settings.NORM_TP = Settings_NORM_TP

        ' The formats follow the current culture, so DAN_P 0.9 shows as "0.90" and DAN_M 10 as
        ' "10.0". The NORM_I and NORM_TP patterns end with a literal space, so NORM_I -16 shows as
        ' "-16.0 ".
        DAN_F_VALUE.Text = String.Format("{0}", Settings_DAN_F)
        DAN_G_VALUE.Text = String.Format("{0}", Settings_DAN_G)
        DAN_P_VALUE.Text = String.Format("{0:0.00}", Settings_DAN_P)
        DAN_M_VALUE.Text = String.Format("{0:0.0}", Settings_DAN_M)
        DAN_R_VALUE.Text = String.Format("{0:0.0}", Settings_DAN_R)
        DAN_N_VALUE.Text = String.Format("{0}", Settings_DAN_N)
        DAN_C_VALUE.Text = String.Format("{0}", Settings_DAN_C)
        DAN_B_VALUE.Text = String.Format("{0}", Settings_DAN_B)
        DAN_S_VALUE.Text = String.Format("{0:0.0}", Settings_DAN_S)
        NORM_I_VALUE.Text = String.Format("{0:0.0 }", Settings_NORM_I)
        NORM_LRA_VALUE.Text = String.Format("{0:0.0}", Settings_NORM_LRA)
        NORM_TP_VALUE.Text = String.Format("{0:0.0 }", Settings_NORM_TP)
    End Sub

    ''' <summary>
    ''' Returns Value when Min &lt;= Value &lt;= Max, with both ends inclusive, and DefaultValue
    ''' otherwise. For example, (0, 0, 184, 40) returns 0 and (185, 0, 184, 40) returns 40. Or
    ''' evaluates both comparisons, which has no side effect here.
    ''' </summary>
    Private Function CheckLimitsInteger(Value As Integer, Min As Integer, Max As Integer, DefaultValue As Integer) As Integer
        If Value < Min Or Value > Max Then
            Return DefaultValue
        Else
            Return Value
        End If
    End Function

    ''' <summary>
    ''' Double counterpart of CheckLimitsInteger with the same inclusive bounds; for example, DAN_P
    ''' 0.05 with range 0.1 to 1 returns the default 0.9.
    ''' </summary>
    Private Function CheckLimitsDouble(Value As Double, Min As Double, Max As Double, DefaultValue As Double) As Double
        If Value < Min Or Value > Max Then
            Return DefaultValue
        Else
            Return Value
        End If
    End Function

    ''' <summary>
    ''' Opens the shared _Filters dialog for the _F selection; the object initializer sets
    ''' FilterSelection before FiltersInitialise is called. Unlike the toggles, this handler neither
    ''' saves My.Settings nor refreshes DAN_F_VALUE after the dialog closes.
    ''' </summary>
    Private Sub DAN_F_Click(sender As Object, e As RoutedEventArgs) Handles DAN_F.Click
        Dim FILTER As New _Filters With {
            .Owner = Application.Current.MainWindow,
            .Opacity = 0,
            .FilterSelection = _Filters._Selection._F
        }

        FILTER.FiltersInitialise()

        FILTER.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same dialog flow as DAN_F_Click, with the _G selection.
    ''' </summary>
    Private Sub DAN_G_Click(sender As Object, e As RoutedEventArgs) Handles DAN_G.Click

        Dim FILTER As New _Filters With {
            .Owner = Application.Current.MainWindow,
            .Opacity = 0,
            .FilterSelection = _Filters._Selection._G
        }

        FILTER.FiltersInitialise()

        FILTER.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same dialog flow as DAN_F_Click, with the _P selection.
    ''' </summary>
    Private Sub DAN_P_Click(sender As Object, e As RoutedEventArgs) Handles DAN_P.Click
        Dim FILTER As New _Filters With {
         .Owner = Application.Current.MainWindow,
         .Opacity = 0,
         .FilterSelection = _Filters._Selection._P
     }

        FILTER.FiltersInitialise()

        FILTER.ShowDialog()
    End Sub

    Private Sub DAN_M_Click(sender As Object, e As RoutedEventArgs) Handles DAN_M.Click
        Dim FILTER As New _Filters With {
             .Owner = Application.Current.MainWindow,
             .Opacity = 0,
             .FilterSelection = _Filters._Selection._M
         }

        FILTER.FiltersInitialise()

        FILTER.ShowDialog()
    End Sub

    Private Sub DAN_R_Click(sender As Object, e As RoutedEventArgs) Handles DAN_R.Click
        Dim FILTER As New _Filters With {
             .Owner = Application.Current.MainWindow,
             .Opacity = 0,
             .FilterSelection = _Filters._Selection._R
         }

        FILTER.FiltersInitialise()

        FILTER.ShowDialog()
    End Sub

    ''' <summary>
    ''' Toggles between 0 and 1 and saves: only 1 becomes 0, and any other value becomes 1. The Case
    ''' order matters only for values outside 0 to 1, which initialisation prevents. Here the label
    ''' is updated before the save.
    ''' </summary>
    Private Sub DAN_N_Click(sender As Object, e As RoutedEventArgs) Handles DAN_N.Click
        Select Case Settings_DAN_N
            Case 1
                Settings_DAN_N = 0
            Case Else
                Settings_DAN_N = 1
        End Select

        DAN_N_VALUE.Text = String.Format("{0}", Settings_DAN_N)

        My.Settings.DAN_N = Settings_DAN_N
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' This uses the opposite test from DAN_N_Click: only 0 becomes 1, and every other value
    ''' becomes 0.
    ''' </summary>
    Private Sub DAN_C_Click(sender As Object, e As RoutedEventArgs) Handles DAN_C.Click
        Select Case Settings_DAN_C
            Case 0
                Settings_DAN_C = 1
            Case Else
                Settings_DAN_C = 0
        End Select

        DAN_C_VALUE.Text = String.Format("{0}", Settings_DAN_C)

        My.Settings.DAN_C = Settings_DAN_C
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Same two-state toggle as DAN_C_Click, for DAN_B.
    ''' </summary>
    Private Sub DAN_B_Click(sender As Object, e As RoutedEventArgs) Handles DAN_B.Click
        Select Case Settings_DAN_B
            Case 0
                Settings_DAN_B = 1
            Case Else
                Settings_DAN_B = 0
        End Select

        DAN_B_VALUE.Text = String.Format("{0}", Settings_DAN_B)

        My.Settings.DAN_B = Settings_DAN_B
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Same dialog flow as DAN_F_Click, with the _S selection; its stored range is 0 to 30.
    ''' </summary>
    Private Sub DAN_S_Click(sender As Object, e As RoutedEventArgs) Handles DAN_S.Click
        Dim FILTER As New _Filters With {
            .Owner = Application.Current.MainWindow,
            .Opacity = 0,
            .FilterSelection = _Filters._Selection._S
        }

        FILTER.FiltersInitialise()

        FILTER.ShowDialog()
    End Sub

    ''' <summary>
    ''' Only this dialog gets a five-character limit on NORM_VALUE, set before FiltersInitialise
    ''' runs. Five characters fit the lowest in-range value with one decimal, "-70.0".
    ''' </summary>
    Private Sub NORM_I_Click(sender As Object, e As RoutedEventArgs) Handles NORM_I.Click
        Dim FILTER As New _Filters With {
            .Owner = Application.Current.MainWindow,
            .Opacity = 0,
            .FilterSelection = _Filters._Selection._I
        }

        FILTER.NORM_VALUE.MaxLength = 5

        FILTER.FiltersInitialise()

        FILTER.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same dialog flow as DAN_F_Click, with the _LRA selection.
    ''' </summary>
    Private Sub NORM_LRA_Click(sender As Object, e As RoutedEventArgs) Handles NORM_LRA.Click
        Dim FILTER As New _Filters With {
            .Owner = Application.Current.MainWindow,
            .Opacity = 0,
            .FilterSelection = _Filters._Selection._LRA
        }

        FILTER.FiltersInitialise()

        FILTER.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same flow as NORM_LRA_Click; no length limit is set on NORM_VALUE here.
    ''' </summary>
    Private Sub NORM_TP_Click(sender As Object, e As RoutedEventArgs) Handles NORM_TP.Click
        Dim FILTER As New _Filters With {
            .Owner = Application.Current.MainWindow,
            .Opacity = 0,
            .FilterSelection = _Filters._Selection._TP
        }

        FILTER.FiltersInitialise()

        FILTER.ShowDialog()
    End Sub

#End Region

#Region "Exit"

    ''' <summary>
    ''' Hides this panel by removing it from the main window's BODY children. LISTBOX_JOBS is made
    ''' visible only when UCT is not loaded, while UCT.LISTBOX_TRACKS is made visible in either
    ''' case.
    ''' </summary>
    Private Sub BUTTON_EXIT_Click(sender As Object, e As RoutedEventArgs) Handles BUTTON_EXIT.Click
        If Not UCT.IsLoaded Then
            CType(Application.Current.MainWindow, MainWindow).LISTBOX_JOBS.Visibility = Visibility.Visible
        End If

        UCT.LISTBOX_TRACKS.Visibility = Visibility.Visible
        ' The cast requires Application.Current.MainWindow to be a MainWindow; otherwise CType
        ' throws InvalidCastException.
        CType(Application.Current.MainWindow, MainWindow).BODY.Children.Remove(Me)
    End Sub

#End Region

End Class
