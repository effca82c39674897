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

    ''' <summary>MAIN as the program opens it, on a data folder of its own; opened again once closed.</summary>
    Public Function MAIN_FORM() As MAIN
        If Not STARTED Then
            STARTED = True
            Directory.CreateDirectory(TEMP)
            Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
            M_VARIABLES.DATA_FOLDER = Path.Combine(TEMP, "data")
            SETTINGS.FOLDER_OUTPUT = Path.Combine(TEMP, "out")
            Directory.CreateDirectory(SETTINGS.FOLDER_OUTPUT)
        End If
        If Not F.MAIN.Visible Then
            F.MAIN.Show()
            WaitFor(Function() F.MAIN.Opacity >= 1)
        End If
        Return F.MAIN
    End Function

    ''' <summary>Runs STEPS once FORM shows; FORM is a modal window that SHOW opens.</summary>
    Public Sub IN_WINDOW(FORM As Func(Of Form), SHOW As Action, STEPS As Action)
        Dim T As New Timer With {.Interval = 50}
        AddHandler T.Tick, Sub()
                               If Not FORM().Visible Then Exit Sub
                               T.Stop()
                               STEPS()
                           End Sub
        T.Start()
        SHOW()
    End Sub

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

    ''' <summary>Opens F_TRACKS for job 0 and runs STEPS in it.</summary>
    Public Sub IN_TRACKS(STEPS As Action)
        IN_WINDOW(Function() F.F_TRACKS, Sub() CLICK(MOVIE(0).JOB.B_INPUT), Sub()
                                                                                 STEPS()
                                                                                 CLICK(F.F_TRACKS.B_RETURN)
                                                                             End Sub)
    End Sub

    ''' <summary>Raises a control's Click, as a click on it does.</summary>
    Public Sub CLICK(C As Control)
        C.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(C, {EventArgs.Empty})
    End Sub

    ''' <summary>Presses and releases a header button of MAIN, whose work runs on MouseUp.</summary>
    Public Sub PRESS(C As Control)
        Dim E As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
        C.GetType().GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(C, {E})
        C.GetType().GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(C, {E})
    End Sub

    ''' <summary>Drops files on MAIN and waits for the scan to end.</summary>
    Public Sub DROP(ParamArray FILES As String())
        DROP_START(FILES)
        WAIT_SCAN()
    End Sub

    ''' <summary>Waits for the scan of the loaded files to end.</summary>
    Public Sub WAIT_SCAN()
        WaitFor(Function() B4_STATE = APP.NORMAL AndAlso FF_INPUT Is Nothing)
    End Sub

    ''' <summary>Drags files over MAIN and drops them; returns the drag's effect.</summary>
    Public Function DROP_START(FILES As String()) As DragDropEffects
        Dim M = MAIN_FORM()
        Dim E As New DragEventArgs(New DataObject(DataFormats.FileDrop, FILES), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        For Each EVENT_NAME In {"OnDragEnter", "OnDragDrop"}
            M.GetType().GetMethod(EVENT_NAME, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(M, {E})
        Next
        Return E.Effect
    End Function

    ''' <summary>Empties the job list on the next load, as after a finished run.</summary>
    Public Sub FRESH()
        MAIN_FORM()
        INPUT_JOB_LIST_COUNT = FILE_INDEX
    End Sub

    ''' <summary>Presses START and waits for the queue to end.</summary>
    Public Sub START()
        PRESS(MAIN_FORM().B_START)
        WaitFor(Function() B4_STATE = APP.NORMAL AndAlso FF_OUTPUT Is Nothing, 120)
    End Sub

    ''' <summary>The streams of a file as "codec:type[:channels]", in order.</summary>
    Public Function PROBE(FILE As String) As String()
        Dim INFO As New ProcessStartInfo("ffprobe", "-v error -show_entries stream=codec_type,codec_name,channels -of csv=p=0 """ & FILE & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using P As Process = Process.Start(INFO)
            Dim TEXT As String = P.StandardOutput.ReadToEnd()
            P.WaitForExit()
            Return TEXT.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(L) L.Trim().Replace(",", ":").TrimEnd(":"c)).ToArray()
        End Using
    End Function

    ''' <summary>The top-level atoms of an MP4 file, in order.</summary>
    Public Function ATOMS(FILE As String) As List(Of String)
        Dim LIST As New List(Of String)
        Using R As New BinaryReader(IO.File.OpenRead(FILE))
            Do While R.BaseStream.Position + 8 <= R.BaseStream.Length
                Dim START As Long = R.BaseStream.Position
                Dim B = R.ReadBytes(8)
                Dim SIZE As Long = (CLng(B(0)) << 24) Or (CLng(B(1)) << 16) Or (CLng(B(2)) << 8) Or B(3)
                LIST.Add(Text.Encoding.ASCII.GetString(B, 4, 4))
                If SIZE = 1 Then
                    Dim L = R.ReadBytes(8)
                    SIZE = 0
                    For Each X In L : SIZE = (SIZE << 8) Or X : Next
                End If
                If SIZE < 8 Then Exit Do
                R.BaseStream.Position = START + SIZE
            Loop
        End Using
        Return LIST
    End Function

    Public Function OUTPUT_OF(J As Integer) As String
        Return Path.Combine(MOVIE(J).OUTPUT.FOLDER, MOVIE(J).OUTPUT.FILE)
    End Function

    ''' <summary>Writes a one-line SubRip file for ffmpeg to mux in.</summary>
    Public Function SRT(NAME As String) As String
        Directory.CreateDirectory(TEMP)
        Dim FILE As String = Path.Combine(TEMP, NAME)
        IO.File.WriteAllText(FILE, "1" & vbLf & "00:00:00,000 --> 00:00:01,000" & vbLf & "HELLO" & vbLf)
        Return FILE
    End Function

    Public Const VIDEO As String = "-f lavfi -i testsrc=size=320x240:rate=25:duration=2 -f lavfi -i sine=frequency=440:duration=2"

End Module
