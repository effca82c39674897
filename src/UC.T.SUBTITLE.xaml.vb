' Binds one subtitle track of one job to its row of controls and keeps the job's track data and
' the on-screen indicators in step. Job_ID picks the entry in JOB, and the control's Tag is used
' as the track index into both the Subtitle list and the job's S01–S16 buttons. Clicking toggles
' whether the track is enabled. Right-clicking sets or clears the track's default flag, and the
' forced button sets or clears its forced flag; for each flag, at most one track in the job can
' hold it. The language button opens a modal dialog for imported tracks only.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Markup
Imports System.Windows.Media
Public Class UC_T_SUBTITLE
    Public Property Job_ID As Integer
    Private Sub TRACK_ENABLED_Click(sender As Object, e As RoutedEventArgs) Handles TRACK_ENABLED.Click
        JOB(Job_ID).Input.Subtitle(Tag).Enabled = Not (JOB(Job_ID).Input.Subtitle(Tag).Enabled)
        ' Under the MP4 profile a bitmap track is set back to disabled after the toggle, so it
        ' stays off whatever its previous state was.
        If JOB(Job_ID).Job_Profile = UC_PROFILES.PROFILE.MP4 Then
            If JOB(Job_ID).Input.Subtitle(Tag).Bitmap Then
                JOB(Job_ID).Input.Subtitle(Tag).Enabled = False
            End If
        End If
        ' The buttons are listed in order, so Tag 0 maps to S01 and Tag 15 to S16.
        Dim TRACK_ENABLED_UI() As Button = {JOB(Job_ID).S01, JOB(Job_ID).S02, JOB(Job_ID).S03, JOB(Job_ID).S04, JOB(Job_ID).S05, JOB(Job_ID).S06, JOB(Job_ID).S07, JOB(Job_ID).S08, JOB(Job_ID).S09, JOB(Job_ID).S10, JOB(Job_ID).S11, JOB(Job_ID).S12, JOB(Job_ID).S13, JOB(Job_ID).S14, JOB(Job_ID).S15, JOB(Job_ID).S16}
        Select Case JOB(Job_ID).Input.Subtitle(Tag).Enabled
            Case True
                TRACK_ENABLED_NOTIFICATION.Fill = Brushes.MediumSeaGreen
                TRACK_ENABLED_UI(Tag).Foreground = New SolidColorBrush(ColorConverter.ConvertFromString("#FF48D090"))
            Case Else
                TRACK_ENABLED_NOTIFICATION.Fill = Brushes.Crimson
                TRACK_ENABLED_UI(Tag).Foreground = New SolidColorBrush(ColorConverter.ConvertFromString("#FFFA4A4A"))
        End Select
    End Sub
    Private Sub TRACK_ENABLED_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs) Handles TRACK_ENABLED.MouseRightButtonDown
        ' The old state is saved first because the loop below clears every track, including this
        ' one.
        Dim DEFAULT_PREVIOUSSTATE As Boolean = JOB(Job_ID).Input.Subtitle(Tag).DispositionDefault
        For t As Integer = 0 To JOB(Job_ID).Input.Subtitle_Count - 1 Step 1
            JOB(Job_ID).Input.Subtitle(t).DispositionDefault = False
        Next
        ' Resets the indicator on every track control of the job, so afterwards only this track
        ' can appear as the default.
        For Each TRACK_UI In JOB(Job_ID).UCT_S
            TRACK_UI.TRACK_DEFAULT_NOTIFICATION.Fill = New SolidColorBrush(ColorConverter.ConvertFromString("#FF303135"))
        Next
        ' Example: if track 2 is the default and is right-clicked, the saved value True becomes
        ' False and no track is left as default; right-clicking track 0 instead makes track 0 the
        ' only default.
        JOB(Job_ID).Input.Subtitle(Tag).DispositionDefault = Not (DEFAULT_PREVIOUSSTATE)
        Select Case JOB(Job_ID).Input.Subtitle(Tag).DispositionDefault
            Case True
                TRACK_DEFAULT_NOTIFICATION.Fill = New SolidColorBrush(ColorConverter.ConvertFromString("#FF515255"))
            Case Else
                TRACK_DEFAULT_NOTIFICATION.Fill = New SolidColorBrush(ColorConverter.ConvertFromString("#FF303135"))
        End Select
    End Sub
    Private Sub TRACK_FORCED_Click(sender As Object, e As RoutedEventArgs) Handles TRACK_FORCED.Click
        ' Follows the same pattern as the default flag, but the state is shown through border
        ' colours.
        Dim FORCED_PREVIOUSSTATE As Boolean = JOB(Job_ID).Input.Subtitle(Tag).DispositionForced
        For t As Integer = 0 To JOB(Job_ID).Input.Subtitle_Count - 1 Step 1
            JOB(Job_ID).Input.Subtitle(t).DispositionForced = False
        Next
        For Each TRACK_UI In JOB(Job_ID).UCT_S
            TRACK_UI.TRACK_FORCED.BorderBrush = Brushes.Crimson
        Next
        JOB(Job_ID).Input.Subtitle(Tag).DispositionForced = Not (FORCED_PREVIOUSSTATE)
        Select Case JOB(Job_ID).Input.Subtitle(Tag).DispositionForced
            Case True
                TRACK_FORCED.BorderBrush = Brushes.MediumSeaGreen
            Case Else
                TRACK_FORCED.BorderBrush = Brushes.Crimson
        End Select
    End Sub
    Private Sub TRACK_LANGUAGE_MouseEnter(sender As Object, e As System.Windows.Input.MouseEventArgs) Handles TRACK_LANGUAGE.MouseEnter
        ' The hand cursor appears only for imported tracks, which matches the guard in the click
        ' handler.
        If JOB(Job_ID).Input.Subtitle(Tag).Imported = True Then TRACK_LANGUAGE.Cursor = Input.Cursors.Hand
    End Sub
    Private Sub SUBTITLE_TRACK_LANGUAGE_Click(sender As Object, e As RoutedEventArgs) Handles TRACK_LANGUAGE.Click
        If JOB(Job_ID).Input.Subtitle(Tag).Imported = True Then
            DLGL.Language_Type = DLG_LANGUAGE.LT.TRACK
            DLGL.LANGUAGE_TEXT.Text = "SUBTITLE"
            DLGL.LANGUAGE_COMBO.SelectedIndex = UCS.Settings_Track_Language
            ' Centres the dialog over the main window.
            DLGL.Top = (Application.Current.MainWindow.Top + Application.Current.MainWindow.Height / 2) - DLGL.Height / 2
            DLGL.Left = (Application.Current.MainWindow.Left + Application.Current.MainWindow.Width / 2) - DLGL.Width / 2
            DLGL.ShowDialog()
            ' Runs after the modal dialog closes and stores the short form of whatever
            ' UCS.Settings_Track_Language holds at that point, then shows it in upper case.
            JOB(Job_ID).Input.Subtitle(Tag).Language = UCS.LANGUAGE_DISPLAY_SHORT(UCS.Settings_Track_Language)
            LANGUAGE_VALUE.Text = JOB(Job_ID).Input.Subtitle(Tag).Language.ToUpper
        End If
    End Sub
End Class
