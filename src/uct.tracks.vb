' Shows one job's file details and its audio and subtitle tracks in a panel inside the main
' window, picked by ID. Clicking the title opens an inline editor that Return commits to the job,
' and exit removes the panel and restores the job list.
Imports System.Windows
Imports System.Windows.Input

Public Class _Tracks

	''' <summary>
	''' Index into JOB that every method here reads, so set it before calling Tracks_Display.
	''' </summary>
	Public Property ID As Integer

	''' <summary>
	''' Fills the panel for job ID: its file, video and the job's audio and subtitle rows.
	''' </summary>
	Public Sub Tracks_Display()
		FILE_TITLE.Content = JOB(ID).InputFormat.Title
		FILE_TITLE_VALUE.Visibility = Visibility.Hidden
		' The job number is one-based and zero-padded, so ID 0 shows 01.
		FILE_JOB_VALUE.Text = $"{(ID + 1):00}"
		FILE_DURATION_VALUE.Text = JOB(ID).InputFormat.DurationText
		FILE_CODEC_VALUE.Text = $"{JOB(ID).TrackVideo.Codec} {JOB(ID).TrackVideo.Profile}".ToUpper
		FILE_INFORMATIOAN_VALUE.Text = $"{JOB(ID).TrackVideo.Width}x{JOB(ID).TrackVideo.Height}  {JOB(ID).TrackVideo.FPS:0.000} FPS  {JOB(ID).InputFormat.FileSize} MB"
		' Cleared first so rows from a previously shown job don't remain.
		LISTBOX_TRACKS.Items.Clear()
		For Each AUDIO In JOB(ID).TrackAudio
			AUDIO.Track_Display()
			LISTBOX_TRACKS.Items.Add(AUDIO)
		Next
		For Each SUBTITLE In JOB(ID).TrackSubtitle
			SUBTITLE.Track_Display()
			LISTBOX_TRACKS.Items.Add(SUBTITLE)
		Next
	End Sub

	Private Sub FILE_TITLE_Click(sender As Object, e As RoutedEventArgs) Handles FILE_TITLE.Click
		FILE_TITLE_VALUE.Text = JOB(ID).InputFormat.Title
		FILE_TITLE_VALUE.Visibility = Visibility.Visible
		FILE_TITLE_VALUE.Focus()
		FILE_TITLE_VALUE.Select(0, FILE_TITLE_VALUE.Text.Length)
	End Sub

	Private Sub FILE_TITLE_VALUE_KeyDown(sender As Object, e As KeyEventArgs) Handles FILE_TITLE_VALUE.KeyDown
		' No other key saves, so the box stays open until Return or exit.
		If e.Key = Key.Return Then
			JOB(ID).InputFormat.Title = FILE_TITLE_VALUE.Text
			FILE_TITLE.Content = JOB(ID).InputFormat.Title
			FILE_TITLE_VALUE.Visibility = Visibility.Hidden
		End If
	End Sub

	Private Sub BUTTON_EXIT_Click(sender As Object, e As RoutedEventArgs) Handles BUTTON_EXIT.Click
		CType(Application.Current.MainWindow, MainWindow).LISTBOX_JOBS.Visibility = Visibility.Visible
		CType(Application.Current.MainWindow, MainWindow).BODY.Children.Remove(Me)
		FILE_TITLE_VALUE.Visibility = Visibility.Hidden
	End Sub

End Class
