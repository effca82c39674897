' Holds shared state and helper routines for the main WPF window: a job array whose entries carry
' audio and subtitle tracks, three control instances, an input file list and a mode flag. Two subs
' switch the main window's seven buttons off and on together and recolor the exit buttons of UCP,
' UCS and UCT at the same time. Folder helpers fall back to the user's Videos folder and format a
' path for display. Fixed string arrays list accepted codec, container and subtitle names plus
' display choices, and a language dictionary is read by position.
Imports System.IO
Imports System.Windows
Imports System.Windows.Media

Module MainModule
	Public J As Integer
	''' <summary>
	''' Upper bound constant for jobs; JOB itself is declared without bounds, so it stays Nothing
	''' until some code allocates it with ReDim.
	''' </summary>
	Public Const JOB_MAXIMUM As Int32 = 99
	Public JOB() As _Job
	''' <summary>
	''' UCS, UCP and UCT are created once, the first time the module is touched, and the same
	''' instances are shared by every caller, including the button subs below.
	''' </summary>
	Public UCS As New UC_SETTINGS
	Public UCP As New UC_PROFILES
	Public UCT As New _Tracks
	''' <summary>
	''' Starts empty; nothing in this module adds to it.
	''' </summary>
	Public InputFileList As New List(Of String)
	''' <summary>
	''' An Enum field defaults to its zero member, so BOX4_MODE starts as NONE until something
	''' assigns it.
	''' </summary>
	Public BOX4_MODE As B4_MODE

	Public Enum B4_MODE
		NONE
		FILE
		FOLDER
		FFMPEG
	End Enum

	''' <summary>
	''' Requires Application.Current.MainWindow to be a MainWindow instance, or DirectCast throws
	''' InvalidCastException; as WPF controls, these buttons must be touched from the UI thread.
	''' </summary>
	Sub MAIN_BUTTONS_DISABLED()
		''MAIN
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_FILE.IsEnabled = False
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_FOLDER.IsEnabled = False
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_START.IsEnabled = False
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_PROFILES.IsEnabled = False
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_SETTINGS.IsEnabled = False
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_MIN.IsEnabled = False
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_EXIT.IsEnabled = False
		' Every disabled button gets the same border color, parsed from an ARGB hex string, with a
		' new brush built for each line.
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_FILE.BorderBrush = New SolidColorBrush(ColorConverter.ConvertFromString("#FF323232"))
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_FOLDER.BorderBrush = New SolidColorBrush(ColorConverter.ConvertFromString("#FF323232"))
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_START.BorderBrush = New SolidColorBrush(ColorConverter.ConvertFromString("#FF323232"))
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_PROFILES.BorderBrush = New SolidColorBrush(ColorConverter.ConvertFromString("#FF323232"))
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_SETTINGS.BorderBrush = New SolidColorBrush(ColorConverter.ConvertFromString("#FF323232"))
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_MIN.BorderBrush = New SolidColorBrush(ColorConverter.ConvertFromString("#FF323232"))
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_EXIT.BorderBrush = New SolidColorBrush(ColorConverter.ConvertFromString("#FF323232"))
		' The exit buttons of the three shared controls only get their border recolored here;
		' their IsEnabled is left as it was.
		UCP.BUTTON_EXIT.BorderBrush = New SolidColorBrush(ColorConverter.ConvertFromString("#FF323232"))
		UCS.BUTTON_EXIT.BorderBrush = New SolidColorBrush(ColorConverter.ConvertFromString("#FF323232"))
		UCT.BUTTON_EXIT.BorderBrush = New SolidColorBrush(ColorConverter.ConvertFromString("#FF323232"))
	End Sub

	''' <summary>
	''' Reverses MAIN_BUTTONS_DISABLED: re-enables the same seven buttons and gives each its own
	''' border color back instead of one shared color.
	''' </summary>
	Sub MAIN_BUTTONS_ENABLED()
		''MAIN
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_FILE.IsEnabled = True
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_FOLDER.IsEnabled = True
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_START.IsEnabled = True
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_PROFILES.IsEnabled = True
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_SETTINGS.IsEnabled = True
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_MIN.IsEnabled = True
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_EXIT.IsEnabled = True
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_FILE.BorderBrush = Brushes.DodgerBlue
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_FOLDER.BorderBrush = Brushes.DodgerBlue
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_START.BorderBrush = Brushes.MediumSeaGreen
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_PROFILES.BorderBrush = Brushes.Goldenrod
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_SETTINGS.BorderBrush = Brushes.LightSeaGreen
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_MIN.BorderBrush = Brushes.DimGray
		DirectCast((Application.Current.MainWindow), MainWindow).BUTTON_EXIT.BorderBrush = Brushes.Crimson
		' Restores only the border of the shared controls' exit buttons, matching the disable sub,
		' which never turned them off.
		UCP.BUTTON_EXIT.BorderBrush = Brushes.Crimson
		UCS.BUTTON_EXIT.BorderBrush = Brushes.Crimson
		UCT.BUTTON_EXIT.BorderBrush = Brushes.Crimson
	End Sub

	''' <summary>
	''' Returns a usable folder. Example: Nothing, "   " or "D:\Gone" (missing) all come back as the
	''' Videos special folder, while an existing "D:\Media" is returned as is. The fallback is not
	''' checked for existence itself.
	''' </summary>
	Public Function CHECK_FOLDER_EXITS(FOLDER_PATH As String) As String
		If String.IsNullOrWhiteSpace(FOLDER_PATH) Then FOLDER_PATH = Environment.GetFolderPath(Environment.SpecialFolder.MyVideos)
		If (Not IO.Directory.Exists(FOLDER_PATH)) Then FOLDER_PATH = Environment.GetFolderPath(Environment.SpecialFolder.MyVideos)

		Return FOLDER_PATH
	End Function

	Public Function CHECK_FOLDER_DISPLAY(FOLDER_PATH As String) As String
		' Expects a non-null path. A trailing separator is added first, then every separator is
		' padded with spaces, so on Windows "C:\Videos" becomes "C:\Videos\" and then "C: \ Videos
		' \ ".
		If (Not FOLDER_PATH.EndsWith(Path.DirectorySeparatorChar)) Then FOLDER_PATH += Path.DirectorySeparatorChar
		Return FOLDER_PATH.Replace(Path.DirectorySeparatorChar, String.Format(" {0} ", Path.DirectorySeparatorChar))
	End Function

	''' <summary>
	''' Each entry is one whole string; "matroska,webm" counts as a single element, not two.
	''' </summary>
	Public Property ValidFormat As String() = {"matroska,webm", "mov,mp4,m4a,3gp,3g2,mj2", "flv", "mxf"}
	Public Property ValidVideo As String() = {"h264", "hevc", "vc1", "vp9"}
	Public Property ValidAudio As String() = {"truehd", "pcm_s24le", "pcm_s16le", "pcm_dvd", "flac", "vorbis", "opus", "dts", "dca", "eac3", "ac3", "aac", "aac_latm", "mp3", "mp2"}
	''' <summary>
	''' Every name here also appears in ValidAudio, so it is a narrower subset of that list.
	''' </summary>
	Public Property ValidAudioMp4 As String() = {"ac3", "aac", "aac_latm", "mp3", "mp2"}
	Public Property ValidSubtitle As String() = {"subrip", "ass", "mov_text", "webvtt", "hdmv_pgs_subtitle", "dvd_subtitle", "dvb_subtitle"}
	''' <summary>
	''' Subset of ValidSubtitle without the image-based entries; ValidSubtitleFormat below also adds
	''' "srt".
	''' </summary>
	Public Property ValidSubtitleText As String() = {"subrip", "ass", "mov_text", "webvtt"}
	Public Property ValidSubtitleFormat As String() = {"srt", "subrip", "ass", "mov_text", "webvtt"}
	Public Property ValidAttachment As String() = {"ttf"}

	''' <summary>
	''' These are auto-implemented public properties, so callers can swap out an array or change its
	''' elements at runtime.
	''' </summary>
	Public Property DisplayCodec As String() = {"AC3", "AAC", "MP3", "COPY"}
	''' <summary>
	''' Channels, bitrate and filter lists each end with "-", while the codec list ends with "COPY"
	''' instead.
	''' </summary>
	Public Property DisplayChannels As String() = {"5.1", "2.0", "-"}
	Public Property DisplayBitrate As String() = {"640K", "448K", "384K", "320K", "256K", "224K", "192K", "160K", "128K", "96K", "-"}
	Public Property DisplayFilter As String() = {"NONE", "LOUDNORM", "D.A.N", "-"}

	''' <summary>
	''' Returns True at the first enabled job and False if none is enabled; JOB must already be
	''' allocated, since For Each over Nothing throws NullReferenceException.
	''' </summary>
	Public Function JobIsEnabled() As Boolean
		For Each ITEM As _Job In JOB
			If ITEM.Enabled Then Return True
		Next
		Return False
	End Function

	''' <summary>
	''' JOB_ID must be a valid index into JOB. The result is True if any audio track's input is
	''' enabled, and False for an empty track list.
	''' </summary>
	Public Function AudioIsEnabled(JOB_ID As Integer) As Boolean
		For Each AUDIO In JOB(JOB_ID).TrackAudio
			If AUDIO.Input.Enabled Then Return True
		Next
		Return False
	End Function

	''' <summary>
	''' Same pattern as AudioIsEnabled, applied to the subtitle tracks of one job.
	''' </summary>
	Public Function SubtitleIsEnabled(JOB_ID As Integer) As Boolean
		For Each SUBTITLE In JOB(JOB_ID).TrackSubtitle
			If SUBTITLE.Input.Enabled Then Return True
		Next
		Return False
	End Function

	''' <summary>
	''' Maps three-letter language codes to native-script names. The two functions below read it by
	''' position rather than by key, so entries are meant to be looked up through a shared index.
	''' </summary>
	Public dictLanguage As New Dictionary(Of String, String) From {
		{"abk", "аҧсуа бызшәа"},
		{"aar", "Afaraf"},
		{"afr", "Afrikaans"},
		{"aka", "Akan"},
		{"alb", "gjuha shqipe"},
		{"amh", "አማርኛ"},
		{"ara", "العربية"},
		{"arg", "aragonés"},
		{"arm", "Հայերեն"},
		{"asm", "অসমীয়া"},
		{"ava", "авар мацӀ"},
		{"ave", "avesta"},
		{"aym", "aymar aru"},
		{"aze", "azərbaycan dili"},
		{"azb", "تورکجه" & ChrW(&H200E)},
		{"bam", "bamanankan"},
		{"bak", "башҡорт теле"},
		{"baq", "euskara"},
		{"bel", "беларуская мова"},
		{"ben", "বাংলা"},
		{"bih", "भोजपुरी"},
		{"bis", "Bislama"},
		{"bos", "bosanski jezik"},
		{"bre", "brezhoneg"},
		{"bul", "български език"},
		{"bur", "ဗမာစာ"},
		{"cat", "català"},
		{"cha", "Chamoru"},
		{"che", "нохчийн мотт"},
		{"chi", "中文"},
		{"chv", "чӑваш чӗлхи"},
		{"cor", "Kernewek"},
		{"cos", "corsu"},
		{"cre", "ᓀᐦᐃᔭᐍᐏᐣ"},
		{"cze", "čeština"},
		{"chu", "ѩзыкъ словѣньскъ"},
		{"dan", "dansk"},
		{"div", "ދިވެހި"},
		{"dut", "Nederlands"},
		{"dzo", "རྫོང་ཁ"},
		{"eng", "English"},
		{"epo", "Esperanto"},
		{"est", "eesti"},
		{"ewe", "Eʋegbe"},
		{"fao", "føroyskt"},
		{"fij", "vosa Vakaviti"},
		{"fin", "suomi"},
		{"fre", "français"},
		{"ful", "Fulfulde"},
		{"fry", "Frysk"},
		{"glg", "galego"},
		{"geo", "ქართული"},
		{"ger", "Deutsch"},
		{"gre", "ελληνικά"},
		{"grn", "Avañe'ẽ"},
		{"guj", "ગુજરાતી"},
		{"gle", "Gaeilge"},
		{"glv", "Gaelg"},
		{"gla", "Gàidhlig"},
		{"hat", "Kreyòl ayisyen"},
		{"hau", "Hausa"},
		{"heb", "עברית"},
		{"her", "Otjiherero"},
		{"hin", "हिन्दी"},
		{"hmo", "Hiri Motu"},
		{"hun", "magyar"},
		{"hrv", "hrvatski jezik"},
		{"ina", "Interlingua"},
		{"ind", "Bahasa Indonesia"},
		{"ile", "Interlingue"},
		{"ibo", "Asụsụ Igbo"},
		{"ipk", "Iñupiaq"},
		{"ido", "Ido"},
		{"ice", "Íslenska"},
		{"ita", "italiano"},
		{"iku", "ᐃᓄᒃᑎᑐᑦ"},
		{"iii", "ꆈꌠ꒿ Nuosuhxop"},
		{"jpn", "日本語"},
		{"jav", "basa Jawa"},
		{"kal", "kalaallisut"},
		{"kan", "ಕನ್ನಡ"},
		{"kau", "Kanuri"},
		{"kas", "कश्मीरी"},
		{"kaz", "қазақ тілі"},
		{"khm", "ខ្មែរ"},
		{"kik", "Gĩkũyũ"},
		{"kin", "Ikinyarwanda"},
		{"kir", "Кыргызча"},
		{"kom", "коми кыв"},
		{"kon", "KiKongo"},
		{"kor", "한국어"},
		{"kur", "Kurdî"},
		{"kua", "Kuanyama"},
		{"lat", "latine"},
		{"ltz", "Lëtzebuergesch"},
		{"lug", "Luganda"},
		{"lim", "Limburgs"},
		{"lin", "Lingála"},
		{"lao", "ພາສາລາວ"},
		{"lit", "lietuvių kalba"},
		{"lub", "Tshiluba"},
		{"lav", "latviešu valoda"},
		{"mac", "македонски јазик"},
		{"mlg", "fiteny malagasy"},
		{"may", "bahasa Melayu"},
		{"mal", "മലയാളം"},
		{"mlt", "Malti"},
		{"mao", "te reo Māori"},
		{"mar", "मराठी"},
		{"mah", "Kajin M̧ajeļ"},
		{"mon", "монгол"},
		{"nau", "Ekakairũ Naoero"},
		{"nav", "Diné bizaad"},
		{"nob", "Norsk bokmål"},
		{"nde", "isiNdebele"},
		{"nep", "नेपाली"},
		{"ndo", "Owambo"},
		{"nno", "Norsk nynorsk"},
		{"nor", "Norsk"},
		{"nbl", "isiNdebele"},
		{"nya", "chiCheŵa"},
		{"oci", "occitan"},
		{"oji", "ᐊᓂᔑᓈᐯᒧᐎᓐ"},
		{"orm", "Afaan Oromoo"},
		{"ori", "ଓଡ଼ିଆ"},
		{"oss", "ирон æвзаг"},
		{"pan", "ਪੰਜਾਬੀ"},
		{"pli", "पाऴि"},
		{"per", "فارسی"},
		{"pol", "język polski"},
		{"pus", "پښتو"},
		{"por", "português"},
		{"que", "Kichwa"},
		{"roh", "rumantsch grischun"},
		{"run", "Ikirundi"},
		{"rum", "limba română"},
		{"rus", "русский язык"},
		{"san", "संस्कृतम्"},
		{"srd", "sardu"},
		{"snd", "سنڌي، سندھی" & ChrW(&H200E)},
		{"sme", "Davvisámegiella"},
		{"smo", "gagana fa'a Samoa"},
		{"sag", "yângâ tî sängö"},
		{"srp", "српски језик"},
		{"sna", "chiShona"},
		{"sin", "සිංහල"},
		{"slo", "slovenský jazyk"},
		{"slv", "slovenščina"},
		{"som", "af Soomaali"},
		{"sot", "Sesotho"},
		{"spa", "español"},
		{"sun", "Basa Sunda"},
		{"swa", "Kiswahili"},
		{"ssw", "SiSwati"},
		{"swe", "Svenska"},
		{"tam", "தமிழ்"},
		{"tel", "తెలుగు"},
		{"tgk", "тоҷикӣ"},
		{"tha", "ไทย"},
		{"tir", "ትግርኛ"},
		{"tib", "བོད་ཡིག"},
		{"tuk", "Түркмен"},
		{"tgl", "Tagalog"},
		{"tsn", "Setswana"},
		{"ton", "faka Tonga"},
		{"tur", "Türkçe"},
		{"tso", "Xitsonga"},
		{"tat", "татар теле"},
		{"twi", "Twi"},
		{"tah", "Reo Tahiti"},
		{"uig", "ئۇيغۇرچە" & ChrW(&H200E)},
		{"ukr", "українська мова"},
		{"urd", "اردو"},
		{"uzb", "Ўзбек"},
		{"ven", "Tshivenḓa"},
		{"vie", "Tiếng Việt"},
		{"vol", "Volapük"},
		{"wln", "walon"},
		{"wel", "Cymraeg"},
		{"wol", "Wollof"},
		{"xho", "isiXhosa"},
		{"yid", "ייִדיש"},
		{"yor", "Yorùbá"},
		{"zha", "Saɯ cueŋƅ"},
		{"zul", "isiZulu"}}

	''' <summary>
	''' Returns the value at position L in the dictionary's Values enumeration. Keys and Values
	''' enumerate in matching order, so with L = 0 this gives the long name that belongs to "abk",
	''' the key DictLanguageDisplayShort(0) returns.
	''' </summary>
	Public Function DictLanguageDisplayLong(L As Integer) As String
		Return dictLanguage.Values(L)
	End Function
	''' <summary>
	''' Returns the code at position L, paired with DictLanguageDisplayLong(L) through the shared
	''' position.
	''' </summary>
	Public Function DictLanguageDisplayShort(L As Integer) As String
		Return dictLanguage.Keys(L)
	End Function

End Module
