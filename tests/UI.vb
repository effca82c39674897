Imports System.Collections.Concurrent

''' <summary>
''' Runs the tests on one UI thread, as the program runs: its default form instances belong to the
''' thread that made them. Media is made by ffmpeg's lavfi sources in a temporary folder.
''' </summary>
Friend Module UI

    Private ReadOnly WORK As New BlockingCollection(Of Action)
    Private ReadOnly LOCK As New Object
    Private UI_THREAD As Threading.Thread
    Private STARTED As Boolean

    Public ReadOnly TEMP As String = Path.Combine(Path.GetTempPath(), "box4-tests-" & Process.GetCurrentProcess().Id)

    Public Sub Run(ACTION As Action)
        SyncLock LOCK
            If UI_THREAD Is Nothing Then
                UI_THREAD = New Threading.Thread(Sub()
                                           Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
                                           For Each A In WORK.GetConsumingEnumerable()
                                               A()
                                           Next
                                       End Sub)
                UI_THREAD.SetApartmentState(Threading.ApartmentState.STA)
                UI_THREAD.IsBackground = True
                UI_THREAD.Start()
            End If
            Dim FAULT As Exception = Nothing
            Using DONE As New Threading.ManualResetEventSlim()
                WORK.Add(Sub()
                             Try
                                 ACTION()
                             Catch ex As Exception
                                 FAULT = ex
                             Finally
                                 DONE.Set()
                             End Try
                         End Sub)
                If Not DONE.Wait(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("the UI thread did not finish")
            End Using
            If FAULT IsNot Nothing Then Throw New Exception(FAULT.Message, FAULT)
        End SyncLock
    End Sub

    ''' <summary>Pumps the UI thread's messages until the condition holds.</summary>
    Public Sub WaitFor(CONDITION As Func(Of Boolean), Optional SECONDS As Integer = 60)
        Dim SW = Stopwatch.StartNew()
        Do Until CONDITION()
            If SW.Elapsed.TotalSeconds > SECONDS Then Throw New TimeoutException("condition not met")
            Threading.Thread.Sleep(10)
            Application.DoEvents()
        Loop
    End Sub

    Public Sub Pump(MS As Integer)
        Dim SW = Stopwatch.StartNew()
        Do While SW.ElapsedMilliseconds < MS
            Threading.Thread.Sleep(10)
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>The program's default forms on this thread.</summary>
    Public Function F() As BOX4.My.MyProject.MyForms
        Return BOX4.My.MyProject.Forms
    End Function

    Public Function SETTINGS() As BOX4.My.MySettings
        Return BOX4.My.MySettings.Default
    End Function

    ''' <summary>MAIN as the program opens it, on a data folder of its own, once per run.</summary>
    Public Function MAIN_FORM() As MAIN
        If Not STARTED Then
            STARTED = True
            Directory.CreateDirectory(TEMP)
            Environment.CurrentDirectory = Path.GetDirectoryName(GetType(UI).Assembly.Location)
            M_VARIABLES.DATA_FOLDER = Path.Combine(TEMP, "data")
            SETTINGS.FOLDER_OUTPUT = Path.Combine(TEMP, "out")
            Directory.CreateDirectory(SETTINGS.FOLDER_OUTPUT)
            BOX4.My.MyProject.Forms.MAIN.Show()
            WaitFor(Function() BOX4.My.MyProject.Forms.MAIN.Opacity >= 1)
        End If
        Return BOX4.My.MyProject.Forms.MAIN
    End Function

    ''' <summary>Makes a media file with ffmpeg; ARGS are its inputs, maps and codecs.</summary>
    Public Function MEDIA(NAME As String, ARGS As String) As String
        Directory.CreateDirectory(TEMP)
        Dim FILE As String = Path.Combine(TEMP, NAME)
        Using P As Process = Process.Start(New ProcessStartInfo("ffmpeg", "-v error -y " & ARGS & " """ & FILE & """") With {.UseShellExecute = False})
            P.WaitForExit()
            If P.ExitCode <> 0 Then Throw New Exception("ffmpeg could not make " & NAME)
        End Using
        Return FILE
    End Function

    Public Const VIDEO As String = "-f lavfi -i testsrc=size=320x240:rate=25:duration=2 -f lavfi -i sine=frequency=440:duration=2"

End Module
