' A dialog for picking the language of audio, subtitles or imported subtitles, with the target set
' through LanguageSelection. Callers should set LanguageSelection before calling
' LanguageInitialise. LanguageInitialise fills the combo from dictLanguage and selects the stored
' index. Each selection change writes the chosen index into the matching UCS setting. The main
' window's buttons are disabled while the dialog is open and re-enabled by the exit button.
Imports System.Windows
Imports System.Windows.Controls

Partial Public Class _Language : Inherits Window

    Public Enum _Selection As Integer
        AUDIO = 0
        SUBTITLE = 1
        IMPORTED = 2
    End Enum

    Private _LanguageSelection As _Selection

    Public Property LanguageSelection As _Selection
        Get
            Return _LanguageSelection
        End Get
        Set(value As _Selection)
            _LanguageSelection = value
        End Set
    End Property

    Sub New()
        InitializeComponent()
    End Sub


    Private Sub _Language_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        MAIN_BUTTONS_DISABLED()
        ' Centres over the main window: with main Top 100, Height 600 and dialog Height 200, Top
        ' becomes 100+300-100 = 300.
        Me.Top = Application.Current.MainWindow.Top + (Application.Current.MainWindow.Height) / 2 - Me.Height / 2
        Me.Left = Application.Current.MainWindow.Left + (Application.Current.MainWindow.Width) / 2 - Me.Width / 2
        Me.Opacity = 1
    End Sub

    Private Sub BUTTON_EXIT_Click(sender As Object, e As RoutedEventArgs) Handles BUTTON_EXIT.Click
        MAIN_BUTTONS_ENABLED()
        Me.Close()
    End Sub

    Public Sub LanguageInitialise(SettingsLanguage As Integer)

        Me.LANGUAGE_TEXT.Text = String.Format("{0}", Me.LanguageSelection.ToString)

        ' Combo indexes follow dictLanguage's enumeration order, so stored setting values are
        ' positions in that order.
        LANGUAGE_COMBO.Items.Clear()

        For Each KeyValue As KeyValuePair(Of String, String) In dictLanguage
            Me.LANGUAGE_COMBO.Items.Add(String.Format(" {0}  {1}", KeyValue.Key.ToUpper, KeyValue.Value))
        Next

        ' Setting the index raises SelectionChanged, which writes this same value back to the UCS
        ' setting.
        LANGUAGE_COMBO.SelectedIndex = SettingsLanguage

    End Sub

    Private Sub LANGUAGE_COMBO_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles LANGUAGE_COMBO.SelectionChanged

        Select Case Me.LanguageSelection
            Case _Selection.AUDIO
                UCS.Settings_Audio_Language = LANGUAGE_COMBO.SelectedIndex
            Case _Selection.SUBTITLE
                UCS.Settings_Subtitle_Language = LANGUAGE_COMBO.SelectedIndex
            Case _Selection.IMPORTED
                UCS.Settings_Subtitle_Language_Imported = LANGUAGE_COMBO.SelectedIndex
        End Select


    End Sub
End Class
