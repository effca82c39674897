' Draws and edits one subtitle track row within a job. Track_Display paints the row from Input,
' and the handlers toggle the enabled, default and forced flags or change the language of an
' imported track. The default and forced handlers loop over every row in JOB(ID).TrackSubtitle,
' clearing the flag on all rows before setting it on this one, so at most one row holds each flag.
' ID must select the owning job before any handler runs, and Tag must index that job's S01 to S16
' buttons.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media

Public Class _Subtitle

    Public Property ID As Integer
    ''' <summary>
    ''' Input is a structure held in a field, so each handler's Input.Field assignment changes this
    ''' row's own copy in place.
    ''' </summary>
    Public Input As _SubtitleInput

    Public Structure _SubtitleInput

        'Default
        Dim Enabled As Boolean
        'Streams
        Dim Stream As Integer

        Dim Codec As String
        Dim CodecLong As String
        Dim CodecDisplay As String

        Dim Language As String
        Dim Imported As Boolean
        Dim ImportedPath As String
        Dim ImportedMap As Integer

        Dim Bitmap As Boolean

        'Tags
        Dim Title As String

        Dim DispositionDefault As Boolean
        Dim DispositionForced As Boolean

        Dim DispositionDefaultOriginal As Boolean
        Dim DispositionForcedOriginal As Boolean

    End Structure

    ''' <summary>
    ''' Draws the row from its own Input, with the colours the click handlers use.
    ''' </summary>
    Public Sub Track_Display()
        SUBTITLE_VALUE.Text = Input.CodecDisplay.ToUpper
        ' An imported track shows only the file name of ImportedPath, so a path ending in
        ' subs\film.srt shows film.srt; other tracks show their Title tag.
        INFORMATION_VALUE.Text = If(Input.Imported, IO.Path.GetFileName(Input.ImportedPath), Input.Title)
        LANGUAGE_VALUE.Text = Input.Language.ToUpper
        CODEC_LONG_VALUE.Text = Input.CodecLong
        CODEC_LONG_COMPATIBILITY.Text = If(Input.Bitmap, "BITMAP", String.Empty)
        TRACK_ENABLED_NOTIFICATION.Fill = If(Input.Enabled, Brushes.Lime, Brushes.OrangeRed)
        ' #FF515255 marks the default track and #FF303135 marks every other track, the same pair
        ' the right-click handler applies.
        TRACK_DEFAULT_NOTIFICATION.Fill = New SolidColorBrush(ColorConverter.ConvertFromString(If(Input.DispositionDefault, "#FF515255", "#FF303135")))
        ' Lime means this row is forced, OrangeRed means another row in the job is forced, and
        ' DarkGray means no row is, which matches TRACK_FORCED_MouseUp.
        If Input.DispositionForced Then
            TRACK_FORCED.Foreground = Brushes.Lime
        ElseIf JOB(ID).TrackSubtitle.Exists(Function(Track) Track.Input.DispositionForced) Then
            TRACK_FORCED.Foreground = Brushes.OrangeRed
        Else
            TRACK_FORCED.Foreground = Brushes.DarkGray
        End If
    End Sub

    Private Sub TRACK_ENABLED_Click(sender As Object, e As RoutedEventArgs) Handles TRACK_ENABLED.Click

        Input.Enabled = Not Input.Enabled

        ' On the MP4 profile a bitmap track is switched back to False right after the toggle, so
        ' clicking it always leaves it disabled.
        If JOB(ID).Profile = UC_PROFILES.PROFILE.MP4 And Input.Bitmap Then
            Input.Enabled = False
        End If

        Dim Buttons As Button() = {JOB(ID).S01, JOB(ID).S02, JOB(ID).S03, JOB(ID).S04, _
                                   JOB(ID).S05, JOB(ID).S06, JOB(ID).S07, JOB(ID).S08, _
                                   JOB(ID).S09, JOB(ID).S10, JOB(ID).S11, JOB(ID).S12, _
                                   JOB(ID).S13, JOB(ID).S14, JOB(ID).S15, JOB(ID).S16}

        Select Case Input.Enabled
            Case True
                TRACK_ENABLED_NOTIFICATION.Fill = Brushes.Lime
                ' Me.Tag indexes Buttons and must be 0 to 15; a Tag of 2 colours S03.
                Buttons(Me.Tag).Foreground = Brushes.Lime
            Case Else
                TRACK_ENABLED_NOTIFICATION.Fill = Brushes.OrangeRed
                Buttons(Me.Tag).Foreground = Brushes.OrangeRed
        End Select

    End Sub

    Private Sub TRACK_ENABLED_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs) Handles TRACK_ENABLED.MouseRightButtonDown

        ' The current state is saved first because the loop below also clears this row.
        Dim ButtonDefaultEnabled As Boolean = Input.DispositionDefault

        'Remove All
        For Each Track In JOB(ID).TrackSubtitle
            Track.Input.DispositionDefault = False
            Track.TRACK_DEFAULT_NOTIFICATION.Fill = New SolidColorBrush(ColorConverter.ConvertFromString("#FF303135"))
        Next

        ' The saved value is toggled, so a second right-click on the default row unsets it and
        ' leaves the job with no default track.
        Input.DispositionDefault = Not ButtonDefaultEnabled

        Select Case Input.DispositionDefault
            Case True
                TRACK_DEFAULT_NOTIFICATION.Fill = New SolidColorBrush(ColorConverter.ConvertFromString("#FF515255"))
            Case False
                TRACK_DEFAULT_NOTIFICATION.Fill = New SolidColorBrush(ColorConverter.ConvertFromString("#FF303135"))
        End Select

    End Sub

    Private Sub TRACK_FORCED_MouseUp(sender As Object, e As MouseButtonEventArgs) Handles TRACK_FORCED.MouseUp

        Dim ButtonForcedEnabled As Boolean = Input.DispositionForced

        For Each Track In JOB(ID).TrackSubtitle
            Track.Input.DispositionForced = False
            Track.TRACK_FORCED.Foreground = Brushes.DarkGray
        Next

        Input.DispositionForced = Not ButtonForcedEnabled

        Select Case Input.DispositionForced
            Case True
                ' Every row is painted OrangeRed first and this row is then overwritten with Lime,
                ' so the two steps must stay in this order.
                For Each Track In JOB(ID).TrackSubtitle
                    Track.TRACK_FORCED.Foreground = Brushes.OrangeRed
                Next
                TRACK_FORCED.Foreground = Brushes.Lime
            Case False
                For Each Track In JOB(ID).TrackSubtitle
                    Track.TRACK_FORCED.Foreground = Brushes.DarkGray
                Next
        End Select

    End Sub

    Private Sub TRACK_LANGUAGE_MouseEnter(sender As Object, e As MouseEventArgs) Handles TRACK_LANGUAGE.MouseEnter
        ' Only imported tracks get the hand cursor, because only their language can be changed by
        ' the click handler below.
        If Not Input.Imported Then Exit Sub
        TRACK_LANGUAGE.Cursor = Cursors.Hand
    End Sub

    Private Sub SUBTITLE_TRACK_LANGUAGE_Click(sender As Object, e As RoutedEventArgs) Handles TRACK_LANGUAGE.Click

        If Not Input.Imported Then Exit Sub

        Dim Language As New _Language With {.Owner = Application.Current.MainWindow, .Opacity = 0, .LanguageSelection = _Language._Selection.IMPORTED}
        Language.LanguageInitialise(UCS.Settings_Subtitle_Language_Imported)
        Language.ShowDialog()

        ' After the modal dialog closes, the language is read from
        ' UCS.Settings_Subtitle_Language_Imported and mapped through DictLanguageDisplayShort
        ' before it is shown in upper case.
        Input.Language = DictLanguageDisplayShort(UCS.Settings_Subtitle_Language_Imported)
        LANGUAGE_VALUE.Text = Input.Language.ToUpper

    End Sub

End Class
