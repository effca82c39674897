''' <summary>
''' Gathers the shared UI and output helpers. BUTTONS switches the main form's controls for each APP
''' state and records it in B4_STATE, while the INITIALISE routines copy stored settings into the
''' profile and settings forms, turning saved indexes into captions through the TXT_BUTTON tables.
''' Per-movie helpers take an index J into MOVIE; OUTPUT_EXTENSION writes OUTPUT.CONTAINER as a side
''' effect, and the two compatibility checks read that field, so the extension must be resolved for
''' a movie before those checks mean anything. A single timer drives the sliding notice panel
''' through SHOW, WAIT, HIDE and FINISH steps, and the DEBUG_IO helpers format stream details as
''' text.
''' </summary>
Module M_ROUTINES

    ''' <summary>
    ''' States passed to BUTTONS; INPUT_INVALID, INPUT_OK and OUTPUT_OK have no case there, so
    ''' passing them changes neither the controls nor B4_STATE.
    ''' </summary>
    Public Enum APP
        NORMAL = 0
        FORM_SHOW = 1
        FORM_HIDE = 2
        INPUT_FILE = 3
        INPUT_FOLDER = 4
        INPUT_INVALID = 5
        INPUT_CANCEL = 6
        INPUT_ERROR = 7
        INPUT_OK = 8
        OUTPUT_WORKER = 9
        OUTPUT_CANCEL = 10
        OUTPUT_ERROR = 11
        OUTPUT_OK = 12
    End Enum
    ''' <summary>
    ''' Steps of the notice animation, advanced in order by T_SLIDER_Tick; FINISH is the only step
    ''' that stops the timer.
    ''' </summary>
    Private Enum SLIDE
        SHOW = 0
        WAIT = 1
        HIDE = 2
        FINISH = 3
    End Enum
    ''' <summary>
    ''' Last state applied by BUTTONS; FORM_SHOW and FORM_HIDE leave it untouched, so it still holds
    ''' the state from before a child form opened.
    ''' </summary>
    Public B4_STATE As APP

    Private T_SLIDE As SLIDE
    ''' <summary>
    ''' Holds the panel's Top during SHOW and HIDE but serves as a tick counter during WAIT; WAIT
    ''' never moves the panel, and HIDE restarts from 0, which matches the Top that SHOW left.
    ''' </summary>
    Private P_SLIDER_TOP As Integer
    ''' <summary>
    ''' One timer for every notice, with its Tick handler attached in T_SLIDER_START and detached in
    ''' the FINISH step.
    ''' </summary>
    Private T_SLIDER As New Timer

    ''' <summary>
    ''' Caption tables indexed by stored setting values, so each array's order must match the
    ''' numbers the settings and profiles hold; for example a CODEC value of 1 shows as MP3.
    ''' </summary>
    Structure TXT_BUTTON
        Public Shared NAME() As String = {"MKV", "MP4"}

        Public Shared CODEC() As String = {"aac", "mp3", "copy"}
        Public Shared BPS() As String = {"224k", "192k", "160k", "128k", "96k"}
        Public Shared DAN() As String = {"enabled", "disabled"}


        Public Shared THREADS() As String = {"multiple", "single"}
        Public Shared SELECTION_MODE() As String = {"none", "first", "language", "all"}


    End Structure


    ''' <summary>
    ''' Every state that starts work disables the folder, file, profile, settings and start buttons;
    ''' only NORMAL re-enables them all and puts Start back in place of Stop. INPUT_FILE leaves
    ''' Start and Stop visibility as they were, and the cancel and error states disable Stop too, so
    ''' a stop already under way cannot be requested again.
    ''' </summary>
    Public Sub BUTTONS(ByVal BUTTON As APP)
        Select Case BUTTON

            Case APP.NORMAL
                B4_STATE = APP.NORMAL

                MAIN.B_FOLDER.Enabled = True
                MAIN.B_FILE.Enabled = True
                MAIN.B_PROFILES.Enabled = True
                MAIN.B_SETTINGS.Enabled = True
                MAIN.B_START.Enabled = True
                MAIN.B_START.Visible = True
                MAIN.B_STOP.Enabled = False
                MAIN.B_STOP.Visible = False

            Case APP.INPUT_FOLDER
                B4_STATE = APP.INPUT_FOLDER

                MAIN.B_FOLDER.Enabled = False
                MAIN.B_FILE.Enabled = False
                MAIN.B_PROFILES.Enabled = False
                MAIN.B_SETTINGS.Enabled = False
                MAIN.B_START.Enabled = False
                MAIN.B_START.Visible = False
                MAIN.B_STOP.Enabled = True
                MAIN.B_STOP.Visible = True

            Case APP.INPUT_FILE
                B4_STATE = APP.INPUT_FILE

                MAIN.B_FOLDER.Enabled = False
                MAIN.B_FILE.Enabled = False
                MAIN.B_PROFILES.Enabled = False
                MAIN.B_SETTINGS.Enabled = False
                MAIN.B_START.Enabled = False

            Case APP.INPUT_CANCEL
                B4_STATE = APP.INPUT_CANCEL

                MAIN.B_FOLDER.Enabled = False
                MAIN.B_FILE.Enabled = False
                MAIN.B_PROFILES.Enabled = False
                MAIN.B_SETTINGS.Enabled = False
                MAIN.B_START.Enabled = False
                MAIN.B_STOP.Enabled = False

            Case APP.INPUT_ERROR
                B4_STATE = APP.INPUT_ERROR

                MAIN.B_FOLDER.Enabled = False
                MAIN.B_FILE.Enabled = False
                MAIN.B_PROFILES.Enabled = False
                MAIN.B_SETTINGS.Enabled = False
                MAIN.B_START.Enabled = False
                MAIN.B_STOP.Enabled = False

            Case APP.OUTPUT_WORKER
                B4_STATE = APP.OUTPUT_WORKER

                MAIN.B_FOLDER.Enabled = False
                MAIN.B_FILE.Enabled = False
                MAIN.B_PROFILES.Enabled = False
                MAIN.B_SETTINGS.Enabled = False
                MAIN.B_START.Enabled = False

                ' Waits about one second (100 × 10 ms) while Application.DoEvents keeps processing
                ' messages, so Stop becomes usable only after that delay; other event handlers,
                ' timer ticks included, can run during this loop.
                For I As Integer = 0 To 99
                    Threading.Thread.Sleep(10)
                    Application.DoEvents()
                Next

                MAIN.B_STOP.Enabled = True
                MAIN.B_STOP.Visible = True
                MAIN.B_START.Enabled = False
                MAIN.B_START.Visible = False

            Case APP.OUTPUT_CANCEL
                B4_STATE = APP.OUTPUT_CANCEL

                MAIN.B_FOLDER.Enabled = False
                MAIN.B_FILE.Enabled = False
                MAIN.B_PROFILES.Enabled = False
                MAIN.B_SETTINGS.Enabled = False
                MAIN.B_START.Enabled = False
                MAIN.B_STOP.Enabled = False

            Case APP.OUTPUT_ERROR
                B4_STATE = APP.OUTPUT_ERROR

                MAIN.B_FOLDER.Enabled = False
                MAIN.B_FILE.Enabled = False
                MAIN.B_PROFILES.Enabled = False
                MAIN.B_SETTINGS.Enabled = False
                MAIN.B_START.Enabled = False
                MAIN.B_STOP.Enabled = False

            ' Showing or hiding a child form toggles the same buttons but neither Stop nor
            ' B4_STATE, so FORM_HIDE re-enables them whatever state was recorded.
            Case APP.FORM_SHOW


                MAIN.B_FOLDER.Enabled = False
                MAIN.B_FILE.Enabled = False
                MAIN.B_PROFILES.Enabled = False
                MAIN.B_SETTINGS.Enabled = False
                MAIN.B_START.Enabled = False

            Case APP.FORM_HIDE


                MAIN.B_FOLDER.Enabled = True
                MAIN.B_FILE.Enabled = True
                MAIN.B_PROFILES.Enabled = True
                MAIN.B_SETTINGS.Enabled = True
                MAIN.B_START.Enabled = True

        End Select
    End Sub

    ''' <summary>
    ''' Any profile other than MKV falls to MP4, and the chosen container is stored on the movie as
    ''' well as returned.
    ''' </summary>
    Public Function OUTPUT_EXTENSION(ByVal J As Integer) As String
        Select Case MOVIE(J).OUTPUT.PROFILE

            Case PROFILE.MKV

                MOVIE(J).OUTPUT.CONTAINER = O_CONTAINER.MKV
                Return ".mkv"

            Case Else

                MOVIE(J).OUTPUT.CONTAINER = O_CONTAINER.MP4
                Return ".mp4"

        End Select
    End Function
    ''' <summary>
    ''' Gives the movie a free output name when OUTPUT.FILE already exists in OUTPUT.FOLDER: for
    ''' movie.mp4 it tries movie.[copy.01].mp4, then [copy.02] and so on up to [copy.100], since the
    ''' 0# format pads only to two digits. The extension comes from OUTPUT_EXTENSION, not from the
    ''' existing name. If all 100 names are taken, OUTPUT.FILE stays unchanged, and errors are
    ''' passed over by On Error Resume Next.
    ''' </summary>
    Public Sub OUTPUT_CHECK(ByVal J As Integer)
        On Error Resume Next


        If IO.File.Exists(IO.Path.Combine(MOVIE(J).OUTPUT.FOLDER, MOVIE(J).OUTPUT.FILE)) = False Then Exit Sub

        Dim TEMP_NAME As String = MOVIE(J).OUTPUT.FILE

        For I As Integer = 1 To 100
            TEMP_NAME = IO.Path.GetFileNameWithoutExtension(MOVIE(J).OUTPUT.FILE) & ".[copy." & I.ToString("0#") & "]" & OUTPUT_EXTENSION(J)

            If IO.File.Exists(IO.Path.Combine(MOVIE(J).OUTPUT.FOLDER, TEMP_NAME)) = False Then
                MOVIE(J).OUTPUT.FILE = TEMP_NAME
                Exit Sub
            End If
        Next

    End Sub

    ''' <summary>
    ''' Shows the exception's target method, the calling method and the message in upper case on
    ''' F_DIALOG, modal over MAIN, and puts the same three lines, in their original case, on the
    ''' clipboard. StackFrame(1) skips this routine's own frame, so L_2 names whichever method
    ''' called DIALOG_ERROR rather than where the exception was thrown.
    ''' </summary>
    Public Sub DIALOG_ERROR(ByVal ex As Exception, Optional ByVal EE As Integer = Nothing)

        Dim STACK_FRAME = New StackFrame(1)
        Dim STACK_METHOD = STACK_FRAME.GetMethod()


        F_DIALOG.L_1.Text = ex.TargetSite.ToString.ToUpper()
        F_DIALOG.L_2.Text = STACK_METHOD.Name.ToUpper()
        F_DIALOG.L_3.Text = ex.Message.ToUpper()

        Clipboard.SetText(ex.TargetSite.ToString & Environment.NewLine & STACK_METHOD.Name & Environment.NewLine & ex.Message)
        F_DIALOG.ShowDialog(MAIN)

    End Sub

    ''' <summary>
    ''' Loads the global profile from My.Settings and picks its image, then calls PROFILE_START
    ''' before reading PROFILES, where entry 0 feeds the MKV buttons and entry 1 the MP4 buttons.
    ''' Each stored value indexes a TXT_BUTTON table, so a value outside its array throws, and
    ''' nothing here catches it.
    ''' </summary>
    Public Sub INITIALISE_PROFILE()

        PROFILE_GLOBAL = My.Settings.PROFILE

        Select Case PROFILE_GLOBAL

            Case PROFILE.MKV
                F_PROFILES.P_PROFILE.Image = My.Resources.b_profile_mkv_1

            Case Else
                F_PROFILES.P_PROFILE.Image = My.Resources.b_profile_mp4_1

        End Select

        PROFILE_START()

        F_PROFILES.B_MKV_CODEC.Text = TXT_BUTTON.CODEC(PROFILES(0).CODEC).ToUpper
        F_PROFILES.B_MKV_BPS.Text = TXT_BUTTON.BPS(PROFILES(0).BPS).ToUpper
        F_PROFILES.B_MKV_DAN.Text = TXT_BUTTON.DAN(PROFILES(0).DAN).ToUpper

        F_PROFILES.B_MP4_CODEC.Text = TXT_BUTTON.CODEC(PROFILES(1).CODEC).ToUpper
        F_PROFILES.B_MP4_BPS.Text = TXT_BUTTON.BPS(PROFILES(1).BPS).ToUpper
        F_PROFILES.B_MP4_DAN.Text = TXT_BUTTON.DAN(PROFILES(1).DAN).ToUpper

        F_PROFILES.B_MKV_CODEC_2.Text = TXT_BUTTON.CODEC(PROFILES(0).CODEC_2).ToUpper
        F_PROFILES.B_MKV_BPS_2.Text = TXT_BUTTON.BPS(PROFILES(0).BPS_2).ToUpper
        F_PROFILES.B_MKV_DAN_2.Text = TXT_BUTTON.DAN(PROFILES(0).DAN_2).ToUpper

        F_PROFILES.B_MP4_CODEC_2.Text = TXT_BUTTON.CODEC(PROFILES(1).CODEC_2).ToUpper
        F_PROFILES.B_MP4_BPS_2.Text = TXT_BUTTON.BPS(PROFILES(1).BPS_2).ToUpper
        F_PROFILES.B_MP4_DAN_2.Text = TXT_BUTTON.DAN(PROFILES(1).DAN_2).ToUpper


        ' A COPY codec disables that track's bitrate and DAN buttons and any other codec enables
        ' them; the four blocks apply this to the first and second track of each profile.
        Select Case PROFILES(0).CODEC
            Case A_CODEC.COPY

                F_PROFILES.B_MKV_BPS.Enabled = False
                F_PROFILES.B_MKV_DAN.Enabled = False

            Case Else

                F_PROFILES.B_MKV_BPS.Enabled = True
                F_PROFILES.B_MKV_DAN.Enabled = True

        End Select

        Select Case PROFILES(0).CODEC_2
            Case A_CODEC.COPY

                F_PROFILES.B_MKV_BPS_2.Enabled = False
                F_PROFILES.B_MKV_DAN_2.Enabled = False

            Case Else

                F_PROFILES.B_MKV_BPS_2.Enabled = True
                F_PROFILES.B_MKV_DAN_2.Enabled = True

        End Select


        Select Case PROFILES(1).CODEC
            Case A_CODEC.COPY

                F_PROFILES.B_MP4_BPS.Enabled = False
                F_PROFILES.B_MP4_DAN.Enabled = False

            Case Else

                F_PROFILES.B_MP4_BPS.Enabled = True
                F_PROFILES.B_MP4_DAN.Enabled = True

        End Select

        Select Case PROFILES(1).CODEC_2
            Case A_CODEC.COPY

                F_PROFILES.B_MP4_BPS_2.Enabled = False
                F_PROFILES.B_MP4_DAN_2.Enabled = False

            Case Else

                F_PROFILES.B_MP4_BPS_2.Enabled = True
                F_PROFILES.B_MP4_DAN_2.Enabled = True

        End Select

    End Sub

    ''' <summary>
    ''' Copies the thread and default-selection settings into B4, then sets captions and the
    ''' language lists from those values; any exception skips the remaining steps and goes to
    ''' DIALOG_ERROR.
    ''' </summary>
    Public Sub INITIALISE_SETTINGS()

        Try

            With B4
                .THREADS = My.Settings.FF_THREADS

                .AUDIO_DEFAULT = My.Settings.AUDIO_DEFAULT
                .AUDIO_ISO369 = My.Settings.AUDIO_ISO369

                .SUBTITLE_DEFAULT = My.Settings.SUBTITLE_DEFAULT
                .SUBTITLE_ISO369 = My.Settings.SUBTITLE_ISO369

            End With

            F_SETTINGS.B_THREADS.Text = TXT_BUTTON.THREADS(B4.THREADS).ToUpper()
            F_SETTINGS.B_A_MODE.Text = TXT_BUTTON.SELECTION_MODE(B4.AUDIO_DEFAULT).ToUpper()
            F_SETTINGS.B_S_MODE.Text = TXT_BUTTON.SELECTION_MODE(B4.SUBTITLE_DEFAULT).ToUpper()

            ' Items are appended to whatever the lists already hold, each code upper-cased behind
            ' a leading space, in ISO369_CODE order so the stored index selects the matching code.
            For Each ISO369 In ISO369_CODE
                F_SETTINGS.CB_A_CODE.Items.Add(" " & ISO369.ToUpper)
                F_SETTINGS.CB_S_CODE.Items.Add(" " & ISO369.ToUpper)
            Next

            ' Must follow the fill above; an index beyond the list raises an exception, which the
            ' Catch reports.
            F_SETTINGS.CB_A_CODE.SelectedIndex = B4.AUDIO_ISO369
            F_SETTINGS.CB_S_CODE.SelectedIndex = B4.SUBTITLE_ISO369

            ' The language button and code list are usable only in LANGUAGE mode; every other mode
            ' disables both.
            Select Case B4.AUDIO_DEFAULT
                Case SELECTION.LANGUAGE
                    F_SETTINGS.B_A_LANGUAGE.Enabled = True
                    F_SETTINGS.CB_A_CODE.Enabled = True

                Case Else
                    F_SETTINGS.B_A_LANGUAGE.Enabled = False
                    F_SETTINGS.CB_A_CODE.Enabled = False

            End Select

            Select Case B4.SUBTITLE_DEFAULT
                Case SELECTION.LANGUAGE
                    F_SETTINGS.B_S_LANGUAGE.Enabled = True
                    F_SETTINGS.CB_S_CODE.Enabled = True

                Case Else
                    F_SETTINGS.B_S_LANGUAGE.Enabled = False
                    F_SETTINGS.CB_S_CODE.Enabled = False

            End Select

        Catch ex As Exception
            DIALOG_ERROR(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns False only for an MP4 output whose audio track is copied under a codec name outside
    ''' the list: with CONTAINER MP4, CODEC COPY and the name flac the result is False, with ac3 it
    ''' is True, and a re-encoded track or a non-MP4 container always gives True.
    ''' </summary>
    Public Function AUDIO_COMPATIBLE(ByVal J As Integer, ByVal I As Integer) As Boolean
        If MOVIE(J).OUTPUT.CONTAINER <> O_CONTAINER.MP4 Then Return True

        If MOVIE(J).AUDIO(I).CODEC <> A_CODEC.COPY Then Return True

        Select Case MOVIE(J).AUDIO(I).CODEC_NAME_SHORT

            Case "vorbis", "dts", "dca", "ac3", "aac", "aac_latm", "mp3", "mp2"
                Return True

            Case Else
                Return False

        End Select
    End Function

    ''' <summary>
    ''' Only bitmap subtitles in an MP4 output are rejected; text subtitles and every other
    ''' container pass.
    ''' </summary>
    Public Function SUBTITLE_COMPATIBLE(ByVal J As Integer, ByVal I As Integer) As Boolean
        If MOVIE(J).OUTPUT.CONTAINER <> O_CONTAINER.MP4 Then Return True

        If MOVIE(J).SUBTITLE(I).BITMAP = False Then Return True

        Return False
    End Function


    ''' <summary>
    ''' Places the notice panel just above the top edge (Top = -Height) and centred in P_BODY, then
    ''' starts the timer at 10 ms in the SHOW step. The Tick handler added here is removed only in
    ''' FINISH.
    ''' </summary>
    Public Sub T_SLIDER_START(ByVal TEXT As String)


        MAIN.B_NOT_SUPPORTED.Text = TEXT

        P_SLIDER_TOP = MAIN.P_NOT_SUPPORTED.Height * -1

        MAIN.P_NOT_SUPPORTED.Top = P_SLIDER_TOP
        MAIN.P_NOT_SUPPORTED.Left = (MAIN.P_BODY.Width \ 2) - (MAIN.P_NOT_SUPPORTED.Width \ 2)

        MAIN.P_NOT_SUPPORTED.Visible = True
        T_SLIDE = SLIDE.SHOW

        FLASH_FOOTER_STOP()

        AddHandler T_SLIDER.Tick, AddressOf T_SLIDER_Tick
        T_SLIDER.Interval = 10
        T_SLIDER.Start()
    End Sub

    ''' <summary>
    ''' Each tick runs one step of the slide; for a 40 pixel panel SHOW takes 8 ticks of 10 ms to
    ''' reach 0, WAIT 30 ticks of 100 ms, about three seconds, and HIDE 9 ticks until Top is -45,
    ''' below -40.
    ''' </summary>
    Private Sub T_SLIDER_Tick(obj As Object, e As EventArgs)
        Select Case T_SLIDE

            Case SLIDE.SHOW

                P_SLIDER_TOP += 5
                MAIN.P_NOT_SUPPORTED.Top = P_SLIDER_TOP

                ' Clamps to exactly 0 when the height is not a multiple of 5: a 42 pixel panel
                ' climbs from -42 through -2 to 3, which is pulled back to 0.
                If P_SLIDER_TOP > -1 Then
                    T_SLIDER.Interval = 100
                    P_SLIDER_TOP = 0
                    MAIN.P_NOT_SUPPORTED.Top = P_SLIDER_TOP
                    T_SLIDE = SLIDE.WAIT
                End If

            Case SLIDE.WAIT
                ' Counts ticks instead of moving the panel; the reset to 0 afterwards lets HIDE
                ' start from the panel's real Top.
                P_SLIDER_TOP += 1
                If P_SLIDER_TOP >= 30 Then
                    T_SLIDER.Interval = 10
                    P_SLIDER_TOP = 0
                    T_SLIDE = SLIDE.HIDE
                End If
            Case SLIDE.HIDE

                P_SLIDER_TOP -= 5
                MAIN.P_NOT_SUPPORTED.Top = P_SLIDER_TOP

                ' Strictly below -Height, so the panel is fully out of view before FINISH runs on
                ' the next tick.
                If P_SLIDER_TOP < MAIN.P_NOT_SUPPORTED.Height * -1 Then
                    T_SLIDE = SLIDE.FINISH
                End If

            Case SLIDE.FINISH

                MAIN.P_NOT_SUPPORTED.Visible = False

                T_SLIDER.Stop()
                RemoveHandler T_SLIDER.Tick, AddressOf T_SLIDER_Tick
                ' Stopped but kept: the next notice starts this same timer again.

        End Select


    End Sub

    Public Sub DEBUG_IO(ByVal J As Integer)

    End Sub

    ''' <summary>
    ''' Returns an empty string when the movie has no video stream; otherwise a header with the MP4
    ''' fast-start flag and one line such as STREAM:00&gt;INDEX:00 followed by codec, profile@level,
    ''' size, aspect ratios and frame rate.
    ''' </summary>
    Private Function DEBUG_IO_VIDEO(ByVal J As Integer) As String

        If MOVIE(J).VIDEO_STREAMS = 0 Then Return String.Empty

        Dim TEMP As String = "[VIDEO] " & MOVIE(J).OUTPUT.MP4_FAST_START.ToString.ToUpper & Environment.NewLine

        TEMP &= "STREAM:" & MOVIE(J).VIDEO.STREAM.ToString("0#")
        TEMP &= ">"
        TEMP &= "INDEX:" & MOVIE(J).VIDEO.INDEX.ToString("0#")

        TEMP &= " " & MOVIE(J).VIDEO.CODEC_NAME_SHORT.ToUpper
        TEMP &= " " & MOVIE(J).VIDEO.PROFILE.ToUpper & "@" & MOVIE(J).VIDEO.LEVEL.ToUpper
        TEMP &= " " & MOVIE(J).VIDEO.WIDTH & "x" & MOVIE(J).VIDEO.HEIGHT
        TEMP &= " " & MOVIE(J).VIDEO.DAR & " " & MOVIE(J).VIDEO.SAR
        TEMP &= " " & MOVIE(J).VIDEO.FPS


        Return TEMP
    End Function

    ''' <summary>
    ''' Builds one line per audio track, with &gt; between stream and index when the track is
    ''' enabled and a space otherwise; after &gt;&gt;&gt; a copied track shows only its codec, while
    ''' others add bitrate and DAN. Newlines go between lines, not after the last.
    ''' </summary>
    Private Function DEBUG_IO_AUDIO(ByVal J As Integer) As String

        If MOVIE(J).AUDIO_STREAMS = 0 Then Return String.Empty

        Dim TEMP As String = "[AUDIO]" & Environment.NewLine

        For I As Integer = 0 To MOVIE(J).AUDIO_STREAMS - 1
            TEMP &= "STREAM:" & MOVIE(J).AUDIO(I).STREAM.ToString("0#")

            Dim TEMP_ENABLED As String = " "
            If MOVIE(J).AUDIO(I).ENABLED = True Then TEMP_ENABLED = ">"

            TEMP &= TEMP_ENABLED

            TEMP &= "INDEX:" & MOVIE(J).AUDIO(I).INDEX.ToString("0#")

            TEMP &= " " & MOVIE(J).AUDIO(I).LANGUAGE.ToUpper
            TEMP &= " " & MOVIE(J).AUDIO(I).CODEC_NAME_SHORT.ToUpper
            TEMP &= " " & MOVIE(J).AUDIO(I).HZ & "HZ"
            TEMP &= " " & MOVIE(J).AUDIO(I).CH & "CH " & MOVIE(J).AUDIO(I).CH_LAYOUT.ToUpper
            TEMP &= " " & MOVIE(J).AUDIO(I).BITRATE & "K"

            If MOVIE(J).AUDIO(I).DISPOSITION_DEFAULT = True Then TEMP &= " (DEFAULT)"

            TEMP &= " >>> "

            Select Case MOVIE(J).AUDIO(I).CODEC

                Case A_CODEC.COPY
                    TEMP &= MOVIE(J).AUDIO(I).CODEC.ToString

                Case Else
                    TEMP &= MOVIE(J).AUDIO(I).CODEC.ToString
                    TEMP &= " " & MOVIE(J).AUDIO(I).BPS.ToString
                    TEMP &= " " & MOVIE(J).AUDIO(I).DAN.ToString
            End Select


            If I <> MOVIE(J).AUDIO_STREAMS - 1 Then TEMP &= Environment.NewLine

        Next

        Return TEMP
    End Function

    ''' <summary>
    ''' Same layout as the audio text, with DEFAULT and FORCED flags in place of the conversion
    ''' settings.
    ''' </summary>
    Private Function DEBUG_IO_SUBTITLE(ByVal J As Integer) As String


        If MOVIE(J).SUBTITLE_STREAMS = 0 Then Return String.Empty

        Dim TEMP As String = "[SUBTITLE]" & Environment.NewLine

        For I As Integer = 0 To MOVIE(J).SUBTITLE_STREAMS - 1
            TEMP &= "STREAM:" & MOVIE(J).SUBTITLE(I).STREAM.ToString("0#")

            Dim TEMP_ENABLED As String = " "
            If MOVIE(J).SUBTITLE(I).ENABLED = True Then TEMP_ENABLED = ">"
            TEMP &= TEMP_ENABLED
            TEMP &= "INDEX:" & MOVIE(J).SUBTITLE(I).INDEX.ToString("0#")

            TEMP &= " " & MOVIE(J).SUBTITLE(I).LANGUAGE.ToUpper
            TEMP &= " " & MOVIE(J).SUBTITLE(I).CODEC_NAME_SHORT.ToUpper
            If MOVIE(J).SUBTITLE(I).DISPOSITION_DEFAULT = True Then TEMP &= " (DEFAULT)"
            If MOVIE(J).SUBTITLE(I).DISPOSITION_FORCED = True Then TEMP &= " (FORCED)"

            If I <> MOVIE(J).SUBTITLE_STREAMS - 1 Then TEMP &= Environment.NewLine

        Next


        Return TEMP
    End Function

End Module
