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
