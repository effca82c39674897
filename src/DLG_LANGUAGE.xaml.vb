' A language picker dialog: the caller sets Language_Type, which decides which of three UCS
' settings receives the combo box's selected index on every selection change, and the exit button
' hides the dialog.
Option Explicit On
Option Infer Off
Imports System.Windows
Imports System.Windows.Controls

Public Class DLG_LANGUAGE

    Enum LT
        AUDIO
        SUBTITLE
        TRACK
    End Enum

    Public Property Language_Type As LT

    ''' <summary>
    ''' The index itself is stored, not a language name, so stored settings depend on the combo's
    ''' item order; an unset Language_Type is AUDIO, the enum's first member.
    ''' </summary>
    Private Sub LANGUAGE_COMBO_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs) Handles LANGUAGE_COMBO.SelectionChanged
        Select Case Me.Language_Type
            Case LT.AUDIO
                UCS.Settings_Audio_Language = CInt(LANGUAGE_COMBO.SelectedIndex)
            Case LT.SUBTITLE
                UCS.Settings_Subtitle_Language = CInt(LANGUAGE_COMBO.SelectedIndex)
            Case LT.TRACK
                UCS.Settings_Subtitle_Language_Imported = CInt(LANGUAGE_COMBO.SelectedIndex)
        End Select
    End Sub

    Private Sub BUTTON_EXIT_Click(sender As Object, e As RoutedEventArgs) Handles BUTTON_EXIT.Click
        ' Hiding rather than closing keeps the window object, so the same dialog can be shown
        ' again.
        Me.Hide()
    End Sub

End Class
