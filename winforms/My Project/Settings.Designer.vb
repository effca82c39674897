Option Strict On
Option Explicit On

Namespace My

    'The user settings of the Windows Forms program.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property FOLDER_INPUT() As String
            Get
                Return CStr(Me("FOLDER_INPUT"))
            End Get
            Set(value As String)
                Me("FOLDER_INPUT") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property FOLDER_OUTPUT() As String
            Get
                Return CStr(Me("FOLDER_OUTPUT"))
            End Get
            Set(value As String)
                Me("FOLDER_OUTPUT") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property PROFILE() As Integer
            Get
                Return CInt(Me("PROFILE"))
            End Get
            Set(value As Integer)
                Me("PROFILE") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property FF_THREADS() As Integer
            Get
                Return CInt(Me("FF_THREADS"))
            End Get
            Set(value As Integer)
                Me("FF_THREADS") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property AUDIO_DEFAULT() As Integer
            Get
                Return CInt(Me("AUDIO_DEFAULT"))
            End Get
            Set(value As Integer)
                Me("AUDIO_DEFAULT") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("6")> _
        Public Property AUDIO_ISO369() As Integer
            Get
                Return CInt(Me("AUDIO_ISO369"))
            End Get
            Set(value As Integer)
                Me("AUDIO_ISO369") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property SUBTITLE_DEFAULT() As Integer
            Get
                Return CInt(Me("SUBTITLE_DEFAULT"))
            End Get
            Set(value As Integer)
                Me("SUBTITLE_DEFAULT") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("6")> _
        Public Property SUBTITLE_ISO369() As Integer
            Get
                Return CInt(Me("SUBTITLE_ISO369"))
            End Get
            Set(value As Integer)
                Me("SUBTITLE_ISO369") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.BOX4.My.MySettings
            Get
                Return Global.BOX4.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
