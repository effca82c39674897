Option Strict On
Option Explicit On

Namespace My
Partial Friend NotInheritable Class MySettings
    Inherits Global.System.Configuration.ApplicationSettingsBase

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("Environment.GetFolderPath(Environment.SpecialFolder.MyVideos)")> _
    Public Property OUTPUT_FOLDER() As String
        Get
            Return CType(Me("OUTPUT_FOLDER"), String)
        End Get
        Set(value As String)
            Me("OUTPUT_FOLDER") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("1")> _
    Public Property AUDIO_TRACK() As Integer
        Get
            Return CType(Me("AUDIO_TRACK"), Integer)
        End Get
        Set(value As Integer)
            Me("AUDIO_TRACK") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("40")> _
    Public Property AUDIO_LANGUAGE() As Integer
        Get
            Return CType(Me("AUDIO_LANGUAGE"), Integer)
        End Get
        Set(value As Integer)
            Me("AUDIO_LANGUAGE") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property SUBTITLE_TRACK() As Integer
        Get
            Return CType(Me("SUBTITLE_TRACK"), Integer)
        End Get
        Set(value As Integer)
            Me("SUBTITLE_TRACK") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("40")> _
    Public Property SUBTITLE_LANGUAGE() As Integer
        Get
            Return CType(Me("SUBTITLE_LANGUAGE"), Integer)
        End Get
        Set(value As Integer)
            Me("SUBTITLE_LANGUAGE") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("False")> _
    Public Property OPTION_MP4_MOOV() As Boolean
        Get
            Return CType(Me("OPTION_MP4_MOOV"), Boolean)
        End Get
        Set(value As Boolean)
            Me("OPTION_MP4_MOOV") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
      Global.System.Configuration.DefaultSettingValueAttribute("False")> _
     Public Property OPTION_CODEC_OVERRIDE() As Boolean
         Get
             Return CType(Me("OPTION_CODEC_OVERRIDE"), Boolean)
         End Get
         Set(value As Boolean)
             Me("OPTION_CODEC_OVERRIDE") = value
         End Set
     End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
      Global.System.Configuration.DefaultSettingValueAttribute("False")> _
     Public Property OPTION_PATH_FORCED() As Boolean
         Get
             Return CType(Me("OPTION_PATH_FORCED"), Boolean)
         End Get
         Set(value As Boolean)
             Me("OPTION_PATH_FORCED") = value
         End Set
     End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("500")> _
    Public Property DAN_F() As Integer
        Get
            Return CType(Me("DAN_F"), Integer)
        End Get
        Set(value As Integer)
            Me("DAN_F") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("31")> _
    Public Property DAN_G() As Integer
        Get
            Return CType(Me("DAN_G"), Integer)
        End Get
        Set(value As Integer)
            Me("DAN_G") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0.9")> _
    Public Property DAN_P() As Double
        Get
            Return CType(Me("DAN_P"), Double)
        End Get
        Set(value As Double)
            Me("DAN_P") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("10")> _
    Public Property DAN_M() As Double
        Get
            Return CType(Me("DAN_M"), Double)
        End Get
        Set(value As Double)
            Me("DAN_M") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property DAN_R() As Double
        Get
            Return CType(Me("DAN_R"), Double)
        End Get
        Set(value As Double)
            Me("DAN_R") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("1")> _
    Public Property DAN_N() As Integer
        Get
            Return CType(Me("DAN_N"), Integer)
        End Get
        Set(value As Integer)
            Me("DAN_N") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property DAN_C() As Integer
        Get
            Return CType(Me("DAN_C"), Integer)
        End Get
        Set(value As Integer)
            Me("DAN_C") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
     Public Property DAN_B As Integer
        Get
            Return CType(Me("DAN_B"), Integer)
        End Get
        Set(value As Integer)
            Me("DAN_B") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
    Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
    Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property DAN_S As Double
        Get
            Return CType(Me("DAN_S"), Double)
        End Get
        Set(value As Double)
            Me("DAN_S") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property MKV_P_CODEC() As Integer
        Get
            Return CType(Me("MKV_P_CODEC"), Integer)
        End Get
        Set(value As Integer)
            Me("MKV_P_CODEC") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property MKV_P_CHANNELS() As Integer
        Get
            Return CType(Me("MKV_P_CHANNELS"), Integer)
        End Get
        Set(value As Integer)
            Me("MKV_P_CHANNELS") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("1")> _
    Public Property MKV_P_BITRATE() As Integer
        Get
            Return CType(Me("MKV_P_BITRATE"), Integer)
        End Get
        Set(value As Integer)
            Me("MKV_P_BITRATE") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property MKV_P_FILTER() As Integer
        Get
            Return CType(Me("MKV_P_FILTER"), Integer)
        End Get
        Set(value As Integer)
            Me("MKV_P_FILTER") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("1")> _
    Public Property MKV_S_CODEC() As Integer
        Get
            Return CType(Me("MKV_S_CODEC"), Integer)
        End Get
        Set(value As Integer)
            Me("MKV_S_CODEC") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("1")> _
    Public Property MKV_S_CHANNELS() As Integer
        Get
            Return CType(Me("MKV_S_CHANNELS"), Integer)
        End Get
        Set(value As Integer)
            Me("MKV_S_CHANNELS") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("8")> _
    Public Property MKV_S_BITRATE() As Integer
        Get
            Return CType(Me("MKV_S_BITRATE"), Integer)
        End Get
        Set(value As Integer)
            Me("MKV_S_BITRATE") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property MKV_S_FILTER() As Integer
        Get
            Return CType(Me("MKV_S_FILTER"), Integer)
        End Get
        Set(value As Integer)
            Me("MKV_S_FILTER") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("1")> _
    Public Property MKV_F_CODEC() As Integer
        Get
            Return CType(Me("MKV_F_CODEC"), Integer)
        End Get
        Set(value As Integer)
            Me("MKV_F_CODEC") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("1")> _
    Public Property MKV_F_CHANNELS() As Integer
        Get
            Return CType(Me("MKV_F_CHANNELS"), Integer)
        End Get
        Set(value As Integer)
            Me("MKV_F_CHANNELS") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("8")> _
    Public Property MKV_F_BITRATE() As Integer
        Get
            Return CType(Me("MKV_F_BITRATE"), Integer)
        End Get
        Set(value As Integer)
            Me("MKV_F_BITRATE") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property MKV_F_FILTER() As Integer
        Get
            Return CType(Me("MKV_F_FILTER"), Integer)
        End Get
        Set(value As Integer)
            Me("MKV_F_FILTER") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("1")> _
    Public Property MP4_P_CODEC() As Integer
        Get
            Return CType(Me("MP4_P_CODEC"), Integer)
        End Get
        Set(value As Integer)
            Me("MP4_P_CODEC") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("1")> _
    Public Property MP4_P_CHANNELS() As Integer
        Get
            Return CType(Me("MP4_P_CHANNELS"), Integer)
        End Get
        Set(value As Integer)
            Me("MP4_P_CHANNELS") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("8")> _
    Public Property MP4_P_BITRATE() As Integer
        Get
            Return CType(Me("MP4_P_BITRATE"), Integer)
        End Get
        Set(value As Integer)
            Me("MP4_P_BITRATE") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property MP4_P_FILTER() As Integer
        Get
            Return CType(Me("MP4_P_FILTER"), Integer)
        End Get
        Set(value As Integer)
            Me("MP4_P_FILTER") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property MP4_S_CODEC() As Integer
        Get
            Return CType(Me("MP4_S_CODEC"), Integer)
        End Get
        Set(value As Integer)
            Me("MP4_S_CODEC") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property MP4_S_CHANNELS() As Integer
        Get
            Return CType(Me("MP4_S_CHANNELS"), Integer)
        End Get
        Set(value As Integer)
            Me("MP4_S_CHANNELS") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("1")> _
    Public Property MP4_S_BITRATE() As Integer
        Get
            Return CType(Me("MP4_S_BITRATE"), Integer)
        End Get
        Set(value As Integer)
            Me("MP4_S_BITRATE") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property MP4_S_FILTER() As Integer
        Get
            Return CType(Me("MP4_S_FILTER"), Integer)
        End Get
        Set(value As Integer)
            Me("MP4_S_FILTER") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("1")> _
    Public Property MP4_F_CODEC() As Integer
        Get
            Return CType(Me("MP4_F_CODEC"), Integer)
        End Get
        Set(value As Integer)
            Me("MP4_F_CODEC") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("1")> _
    Public Property MP4_F_CHANNELS() As Integer
        Get
            Return CType(Me("MP4_F_CHANNELS"), Integer)
        End Get
        Set(value As Integer)
            Me("MP4_F_CHANNELS") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("8")> _
    Public Property MP4_F_BITRATE() As Integer
        Get
            Return CType(Me("MP4_F_BITRATE"), Integer)
        End Get
        Set(value As Integer)
            Me("MP4_F_BITRATE") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property MP4_F_FILTER() As Integer
        Get
            Return CType(Me("MP4_F_FILTER"), Integer)
        End Get
        Set(value As Integer)
            Me("MP4_F_FILTER") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property PROFILE_SELECTED() As Integer
        Get
            Return CType(Me("PROFILE_SELECTED"), Integer)
        End Get
        Set(value As Integer)
            Me("PROFILE_SELECTED") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("Environment.GetFolderPath(Environment.SpecialFolder.MyVideos)")> _
    Public Property INPUT_FOLDER() As String
        Get
            Return CType(Me("INPUT_FOLDER"), String)
        End Get
        Set(value As String)
            Me("INPUT_FOLDER") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("-16")> _
    Public Property NORM_I() As Double
        Get
            Return CType(Me("NORM_I"), Double)
        End Get
        Set(value As Double)
            Me("NORM_I") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("7")> _
    Public Property NORM_LRA() As Double
        Get
            Return CType(Me("NORM_LRA"), Double)
        End Get
        Set(value As Double)
            Me("NORM_LRA") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("-2")> _
    Public Property NORM_TP() As Double
        Get
            Return CType(Me("NORM_TP"), Double)
        End Get
        Set(value As Double)
            Me("NORM_TP") = value
        End Set
    End Property

End Class
End Namespace
