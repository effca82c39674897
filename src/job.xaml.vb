Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Media

''' <summary>
''' A job row in MainWindow.LISTBOX_JOBS: the probed input, its tracks and the output FF_3_OUTPUT
''' writes. Tag is the job's index in JOB.
''' </summary>
Public Class _Job

    Public Property Enabled As Boolean
    Public Property Profile As UC_PROFILES.PROFILE

    Public Input As New _Input
    Public Output As New _Output
    Public InputFormat As New _InputFormat
    Public TrackVideo As New _Video
    Public TrackAudio As New List(Of _Audio)
    Public TrackSubtitle As New List(Of _Subtitle)
    Public TrackAttachment As New List(Of _Attachment)

    ''' <summary>
    ''' A track button shows the track editor UCT for this job in MainWindow.BODY, as BUTTON_PROFILES
    ''' shows UCP; its BUTTON_EXIT goes back to the job list.
    ''' </summary>
    Private Sub TRACKS_Click(sender As Object, e As RoutedEventArgs) Handles A01.Click, A02.Click, A03.Click, A04.Click, A05.Click, A06.Click, A07.Click, A08.Click, A09.Click, A10.Click, A11.Click, A12.Click, A13.Click, A14.Click, A15.Click, A16.Click,
                                                                          S01.Click, S02.Click, S03.Click, S04.Click, S05.Click, S06.Click, S07.Click, S08.Click, S09.Click, S10.Click, S11.Click, S12.Click, S13.Click, S14.Click, S15.Click, S16.Click
        Dim M As MainWindow = CType(Application.Current.MainWindow, MainWindow)
        If UCP.IsLoaded = True Then M.BODY.Children.Remove(UCP)
        If UCS.IsLoaded = True Then M.BODY.Children.Remove(UCS)
        If UCT.IsLoaded = False Then M.BODY.Children.Add(UCT)
        UCT.ID = Tag
        UCT.Tracks_Display()
        M.LISTBOX_JOBS.Visibility = Visibility.Hidden
        UCT.LISTBOX_TRACKS.Visibility = Visibility.Visible
    End Sub

    ' Switches the job on or off: MediumSeaGreen on, Crimson off.
    Private Sub JOB_ENABLED_DISABLED_MouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs) Handles JOB_ENABLED_DISABLED.MouseLeftButtonUp
        Enabled = Not Enabled
        JOB_ENABLED_DISABLED.Fill = If(Enabled, Brushes.MediumSeaGreen, Brushes.Crimson)
    End Sub

    ' A subtitle file dropped on the row is imported into this job; the list's own drop, which
    ' loads videos, does not see it.
    Private Sub _Job_Drop(sender As Object, e As DragEventArgs) Handles Me.Drop
        If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then Exit Sub
        e.Handled = True
        FF_2_IMPORT.Import_Start(Tag, CType(e.Data.GetData(DataFormats.FileDrop), String())(0))
    End Sub

    Public Class _Input
        Public File As String
        Public Folder As String
    End Class

    Public Class _Output
        Public File_Extension As String
        Public File As String
        Public Folder As String
        Public Mp4_Moov As Boolean
    End Class

    Public Class _InputFormat
        Public Streams As Integer
        Public Programs As Integer
        Public Name As String
        Public Duration As Integer
        Public DurationText As String
        Public FileSize As Integer
        Public Title As String
        Public TitleOriginal As String
        Public Encoder As String
        Public Creation As String
    End Class

    Public Class _Video
        Public Stream As Integer
        Public Codec As String
        Public CodecLong As String
        Public Profile As String
        Public Level As Integer
        Public Width As Integer
        Public Height As Integer
        Public SAR As String
        Public DAR As String
        Public FPSText As String
        Public FPS As Single
    End Class

    Public Class _Attachment
        Public Stream As Integer
        Public Codec As String
    End Class

End Class
