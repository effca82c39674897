' Imports one external subtitle file into a job as a new subtitle track, by probing it with
' ffprobe on a BackgroundWorker. Import_Start stores the job index and file path in module fields,
' then starts the worker. DoWork runs ffprobe and hands its JSON output back as the result.
' RunWorkerCompleted deserializes that output and runs Check_Worker and then Check_Import, each of
' which shows a modal message and returns True to abort. Only a file that passes both reaches
' Import_Parse, which builds the track, colours the matching slot button and appends the track to
' the job.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Web.Script.Serialization
Imports System.Windows
Imports System.Windows.Controls

Module FF_2_IMPORT

    ''' <summary>
    ''' ID and SubtitleImportedPathTemp hold the values from the latest Import_Start call, and the
    ''' completion handler reads them only when the worker finishes.
    ''' </summary>
    Private ID As Integer
    Private SubtitleImportedPathTemp As String

    ''' <Summary>
    ''' Dans ce module :
    ''' -> Importer une piste de sous-titre dans l'application
    ''' </Summary>


    Public WithEvents FF_IMPORT As BackgroundWorker
    Public Sub Import_Start(ByVal Index As Integer, ImportPath As String)
        ID = Index
        SubtitleImportedPathTemp = ImportPath
        ' A fresh worker is created on each call, and every exit path of the completion handler
        ' disposes it.
        FF_IMPORT = New BackgroundWorker() With {.WorkerSupportsCancellation = False}
        FF_IMPORT.RunWorkerAsync()
    End Sub

    Private Sub FF_IMPORT_DoWork(sender As Object, e As DoWorkEventArgs) Handles FF_IMPORT.DoWork
        Using FF_PROCESS As New Process
            FF_PROCESS.StartInfo.WorkingDirectory = My.Application.Info.DirectoryPath
            FF_PROCESS.StartInfo.FileName = "bin" & Path.DirectorySeparatorChar & "ffprobe.exe"
            ' The resulting ffprobe arguments ask for JSON holding only the container's
            ' format_name plus each stream's index, codec_name, codec_type and codec_long_name,
            ' with the path quoted so spaces survive.
            FF_PROCESS.StartInfo.Arguments = String.Format("-hide_banner {0} {1}{2} -i ""{3}""",
                                                                      "-print_format json -show_format -show_entries",
                                                                      "format=format_name:",
                                                                      "stream=index,codec_name,codec_type,codec_long_name",
                                                                      SubtitleImportedPathTemp)
            FF_PROCESS.StartInfo.UseShellExecute = False
            FF_PROCESS.StartInfo.CreateNoWindow = True
            FF_PROCESS.StartInfo.RedirectStandardOutput = True
            FF_PROCESS.StartInfo.StandardOutputEncoding = Encoding.UTF8

            FF_PROCESS.Start()
            FF_PROCESS.PriorityClass = ProcessPriorityClass.Normal
            ' Standard output is read to the end before waiting, so the child cannot stall on a
            ' full pipe; the JSON text becomes e.Result. The wait is then capped at 5000 ms, and
            ' its return value is not checked.
            e.Result = FF_PROCESS.StandardOutput.ReadToEnd
            FF_PROCESS.WaitForExit(5000)
        End Using
    End Sub

    Private Sub FF_IMPORT_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles FF_IMPORT.RunWorkerCompleted
        Try
            If Check_Worker(e) = True Then
                If Not FF_IMPORT Is Nothing Then FF_IMPORT.Dispose()
                Exit Sub
            End If
            Dim JSS As New JavaScriptSerializer
            Dim FF_IMPORT_JSON As New FF_JSON
            ' Malformed JSON throws here and is reported by the Catch below as a programming
            ' error.
            FF_IMPORT_JSON = JSS.Deserialize(Of FF_JSON)(e.Result.ToString)
            If Check_Import(FF_IMPORT_JSON) = True Then
                If Not FF_IMPORT Is Nothing Then FF_IMPORT.Dispose()
                If Not JSS Is Nothing Then JSS = Nothing
                If Not FF_IMPORT_JSON Is Nothing Then FF_IMPORT_JSON = Nothing
                Exit Sub
            End If
            Import_Parse(FF_IMPORT_JSON)
            If Not FF_IMPORT Is Nothing Then FF_IMPORT.Dispose()
            If Not JSS Is Nothing Then JSS = Nothing
            If Not FF_IMPORT_JSON Is Nothing Then FF_IMPORT_JSON = Nothing
        Catch ex As Exception
            Dim M As New _Message With {.Owner = Application.Current.MainWindow, .Opacity = 0}
            M.MessageProgrammingError(ex.Message)
            M.ShowDialog()
            If Not FF_IMPORT Is Nothing Then FF_IMPORT.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True, after a modal message, when DoWork threw or produced no result; the caller
    ''' then disposes the worker and stops.
    ''' </summary>
    Private Function Check_Worker(ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) As Boolean
        If Not e.Error Is Nothing Then
            Dim M As New _Message With {.Owner = Application.Current.MainWindow, .Opacity = 0}
            M.MessageWorkerError(e.Error.Message)
            M.ShowDialog()
            Return True
        ElseIf e.Result Is Nothing Then
            Dim M As New _Message With {.Owner = Application.Current.MainWindow, .Opacity = 0}
            M.MessageWorkerNothing()
            M.ShowDialog()
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Checks run in order and stop at the first failure: the format block must exist, its
    ''' lowercased name must be in ValidSubtitleFormat, and the first stream's lowercased codec must
    ''' be in ValidSubtitleText. Only streams(0) is examined, and an exception here, for example
    ''' from an empty stream list, reaches the caller's Catch.
    ''' </summary>
    Private Function Check_Import(ByVal FF As FF_JSON) As Boolean
        If FF.format Is Nothing Then
            Dim M As New _Message With {.Owner = Application.Current.MainWindow, .Opacity = 0}
            M.MessageImportFormatNothing()
            M.ShowDialog()
            Return True
        ElseIf ValidSubtitleFormat.Contains(FF.format.format_name.ToLower) = False Then
            Dim M As New _Message With {.Owner = Application.Current.MainWindow, .Opacity = 0}
            M.MessageImportFormatCodec()
            M.ShowDialog()
            Return True
        ElseIf ValidSubtitleText.Contains(FF.streams(0).codec_name.ToLower) = False Then
            Dim M As New _Message With {.Owner = Application.Current.MainWindow, .Opacity = 0}
            M.MessageImportSubtitleCodec()
            M.ShowDialog()
            Return True
        End If
        Return False
    End Function

    Private Sub Import_Parse(ByVal FF As FF_JSON)
        ' Tag is the track count before Add, so it is the new track's zero-based position. With
        ' two tracks already present, it is 2.
        Dim Temp As New _Subtitle With {.ID = ID,
                                        .Tag = JOB(ID).TrackSubtitle.Count}
        With Temp
            .Input.Enabled = True
            ' These are defaults, and Stream is overwritten below with the probed stream index.
            .Input.Stream = 0
            .Input.Codec = String.Empty
            .Input.CodecLong = String.Empty
            .Input.CodecDisplay = String.Empty
            ' No language is probed, so the track is marked "und" (undetermined).
            .Input.Language = "und"
            .Input.Title = String.Empty
            .Input.Bitmap = False
            .Input.Imported = True
            .Input.ImportedMap = 0
            .Input.ImportedPath = SubtitleImportedPathTemp
            .Input.DispositionDefault = False
            .Input.DispositionDefaultOriginal = False
            .Input.DispositionForced = False
            .Input.DispositionForcedOriginal = False
            .Input.Stream = FF.streams(0).index
            If Not String.IsNullOrWhiteSpace(FF.streams(0).codec_name) Then .Input.Codec = FF.streams(0).codec_name.ToLower
            If Not String.IsNullOrWhiteSpace(FF.streams(0).codec_long_name) Then .Input.CodecLong = FF.streams(0).codec_long_name
            ' The display codec mirrors the lowercased codec name, or stays empty when ffprobe
            ' returned a blank name.
            .Input.CodecDisplay = .Input.Codec
        End With
        Dim B() As Button = New Button() {JOB(ID).S01, JOB(ID).S02, JOB(ID).S03, JOB(ID).S04, JOB(ID).S05, JOB(ID).S06, JOB(ID).S07, JOB(ID).S08, JOB(ID).S09, JOB(ID).S10, JOB(ID).S11, JOB(ID).S12, JOB(ID).S13, JOB(ID).S14, JOB(ID).S15, JOB(ID).S16}
        ' Before Add, Count is the new track's index, so the first import lights S01. Only 16
        ' slots exist: a 17th track throws here, before it is added, and the caller's Catch
        ' reports it.
        B(JOB(ID).TrackSubtitle.Count).Foreground = System.Windows.Media.Brushes.Lime
        JOB(ID).TrackSubtitle.Add(Temp)
    End Sub

End Module
