' Shows one movie's tracks in a form laid over the main window's body panel. The form's Tag must
' index MOVIE before Load runs. DISPLAY_TRACKS stacks user controls top to bottom: the video
' track, then an audio header with one row per audio stream, then a subtitle header with one row
' per subtitle stream. It keeps them in the shared TRACK structure, and the return button disposes
' them before closing. One timer fades opacity in on load and out on close, and a second slides
' the return panel down from above the top edge.
Imports System.ComponentModel

Public Class F_TRACKS

    ''' <summary>
    ''' Fade state read on every tick; FADE_FINISH makes the next tick stop, unhook and dispose the
    ''' timer.
    ''' </summary>
    Private Enum F_FADE
        FADE_IN
        FADE_OUT
        FADE_FINISH
    End Enum

    ''' <summary>
    ''' One timer drives both fades; T_FF sets the direction the tick handler applies.
    ''' </summary>
    Private T_FADE As New Timer
    Private T_FF As F_FADE

    ''' <summary>
    ''' Current Top of P_RETURN while it slides, from minus its height up to 0.
    ''' </summary>
    Private RETURN_SLIDER_TOP As Integer

    Private T_RETURN As New Timer

    Private Sub F_TRACKS_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        BUTTONS(APP.FORM_SHOW)

        ' Screen position is MAIN's corner plus the body panel's offset plus 4 pixels on each
        ' axis.
        Left = MAIN.Left + MAIN.P_BODY.Left + 4
        Top = MAIN.Top + MAIN.P_BODY.Top + 4

        Width = MAIN.P_BODY.Width
        Height = MAIN.P_BODY.Height

        ' Starts invisible so the fade-in raises opacity from 0.
        Opacity = 0

        T_FADE_START(F_FADE.FADE_IN)

        DISPLAY_TRACKS()

        T_RETURN_BUTTON_START()

        ' Leaves no control focused when the form first appears.
        ActiveControl = Nothing

    End Sub

    Private Sub F_TRACKS_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing

        T_FADE_START(F_FADE.FADE_OUT)
        ' Blocks the close until the fade-out reaches 0. DoEvents pumps messages so the Windows
        ' Forms timer can still tick on this thread; without it the loop would never end.
        Do While Opacity > 0
            Threading.Thread.Sleep(10)
            Application.DoEvents()
        Loop

        BUTTONS(APP.FORM_HIDE)

    End Sub

    Private Sub T_FADE_START(TFF As F_FADE)

        T_FF = TFF

        ' The handler is attached on every start and removed at FADE_FINISH, so each fade runs
        ' with one attachment.
        AddHandler T_FADE.Tick, AddressOf T_FADE_Tick

        T_FADE.Interval = 10
        T_FADE.Start()

    End Sub

    Private Sub T_FADE_Tick(obj As Object, e As EventArgs)

        Select Case T_FF

            Case F_FADE.FADE_IN

                ' Trace: 0, 0.2, ..., 1.0 after five ticks, with Form.Opacity clamping to 1. The
                ' next tick takes Else and sets FADE_FINISH, and the one after stops the timer.
                If Opacity < 1 Then
                    Opacity += 0.2
                Else
                    Opacity = 1
                    T_FF = F_FADE.FADE_FINISH
                End If

            Case F_FADE.FADE_OUT

                ' Mirrors fade-in; the Closing loop exits as soon as Opacity reaches 0, before the
                ' finishing tick.
                If Opacity > 0 Then
                    Opacity -= 0.2
                Else
                    Opacity = 0
                    T_FF = F_FADE.FADE_FINISH
                End If

            Case F_FADE.FADE_FINISH

                T_FADE.Stop()
                RemoveHandler T_FADE.Tick, AddressOf T_FADE_Tick
                T_FADE.Dispose()

        End Select

    End Sub

    Private Sub B_RETURN_Click(sender As Object, e As EventArgs) Handles B_RETURN.Click

        ' Repaints the button at once, before the disposal work below, and moves focus to MAIN's
        ' header.
        B_RETURN.Refresh()
        MAIN.P_HEADER.Focus()

        Try

            ' Disposes what DISPLAY_TRACKS built. It tests the same stream counts, so a zero count
            ' (Nothing compares as 0) skips arrays that were never sized.
            If TRACK.VIDEO IsNot Nothing Then TRACK.VIDEO.Dispose()

            If MOVIE(Tag).AUDIO_STREAMS <> Nothing Then

                If TRACK.AUDIO_HEADER IsNot Nothing Then TRACK.AUDIO_HEADER.Dispose()

                For I As Integer = 0 To TRACK.AUDIO.Count - 1
                    If TRACK.AUDIO(I) IsNot Nothing Then TRACK.AUDIO(I).Dispose()
                Next

            End If

            If MOVIE(Tag).SUBTITLE_STREAMS <> Nothing Then

                If TRACK.SUBTITLE_HEADER IsNot Nothing Then TRACK.SUBTITLE_HEADER.Dispose()

                For I As Integer = 0 To TRACK.SUBTITLE.Count - 1
                    If TRACK.SUBTITLE(I) IsNot Nothing Then TRACK.SUBTITLE(I).Dispose()
                Next

            End If

            ' Close raises Closing, which runs the fade-out before the form goes.
            Close()

            BUTTONS(APP.FORM_HIDE)

        Catch ex As Exception

            ' Any failure while disposing or closing is reported through DIALOG_ERROR.
            DIALOG_ERROR(ex, 0)

        End Try

    End Sub

    Private Sub T_RETURN_BUTTON_START()

        ' Panel starts fully above the form and drops 2 pixels per 10 ms tick.
        RETURN_SLIDER_TOP = -P_RETURN.Height
        P_RETURN.Top = RETURN_SLIDER_TOP
        P_RETURN.Visible = True

        AddHandler T_RETURN.Tick, AddressOf T_RETURN_Tick

        T_RETURN.Interval = 10
        T_RETURN.Start()

    End Sub

    Private Sub T_RETURN_Tick(obj As Object, e As EventArgs)

        RETURN_SLIDER_TOP += 2
        P_RETURN.Top = RETURN_SLIDER_TOP

        ' Stops once Top passes -1. With an odd height, e.g. 41, Top goes from -1 to 1, so it is
        ' snapped back to 0 below.
        If RETURN_SLIDER_TOP > -1 Then
            T_RETURN.Stop()
            RemoveHandler T_RETURN.Tick, AddressOf T_RETURN_Tick
            T_RETURN.Dispose()

            P_RETURN.Top = 0

        End If

    End Sub

    ''' <summary>
    ''' Lays the rows out by adding each control's Height plus a 2-pixel gap to POS_TOP, starting at
    ''' 0. Each control is parented to this form at Left 0.
    ''' </summary>
    Private Sub DISPLAY_TRACKS()

        Dim POS_TOP As Integer = 0

        TRACK.VIDEO = New UC_TRACK_V With {.Parent = Me, .Left = 0, .Top = POS_TOP}

        ' "0#" pads the stream number to two digits, e.g. 3 becomes "03".
        TRACK.VIDEO.B_TRACK.Text = " " & MOVIE(Tag).VIDEO.STREAM.ToString("0#")
        TRACK.VIDEO.P_TRACK.BackColor = Color.FromArgb(50, 175, 50)
        TRACK.VIDEO.L_FILE.Text = MOVIE(Tag).INPUT.FILE.ToUpper
        ' Joins duration, size in MB, codec, profile@Llevel, frame size and frame rate, each
        ' separated by two spaces.
        TRACK.VIDEO.L_INFO.Text = MOVIE(Tag).INPUT.FF_FORMAT.DURATION_FORMATTED & "  " &
            "(" & MOVIE(Tag).INPUT.FF_FORMAT.SIZE & "MB)" & "  " &
            MOVIE(Tag).VIDEO.CODEC_NAME_SHORT.ToUpper & "  " &
            MOVIE(Tag).VIDEO.PROFILE.ToUpper & "@L" & MOVIE(Tag).VIDEO.LEVEL.ToUpper & "  " &
            MOVIE(Tag).VIDEO.WIDTH & "x" & MOVIE(Tag).VIDEO.HEIGHT & "  " &
            MOVIE(Tag).VIDEO.FPS.ToString

        POS_TOP += TRACK.VIDEO.Height + 2

        If MOVIE(Tag).AUDIO_STREAMS <> Nothing Then

            TRACK.AUDIO_HEADER = New UC_TRACK_A_HEADER With {.Parent = Me, .Left = 0, .Top = POS_TOP}
            POS_TOP += TRACK.AUDIO_HEADER.Height + 2

            ' Sizes the array to the stream count, indexes 0 to count-1, replacing any earlier
            ' contents.
            ReDim TRACK.AUDIO(MOVIE(Tag).AUDIO_STREAMS - 1)

            For C As Integer = 0 To MOVIE(Tag).AUDIO_STREAMS - 1

                ' Each row keeps its stream index C in its own Tag.
                TRACK.AUDIO(C) = New UC_TRACK_A With {.Parent = Me, .Tag = C, .Left = 0, .Top = POS_TOP}

                TRACK.AUDIO(C).B_TRACK.Text = " " & MOVIE(Tag).AUDIO(C).STREAM.ToString("0#")
                ' Green background when the stream is enabled, red when not.
                Select Case MOVIE(Tag).AUDIO(C).ENABLED
                    Case True
                        TRACK.AUDIO(C).P_TRACK.BackColor = Color.FromArgb(50, 175, 50)
                    Case False
                        TRACK.AUDIO(C).P_TRACK.BackColor = Color.FromArgb(250, 50, 50)
                End Select

                ' Track number text turns red when AUDIO_COMPATIBLE returns False, dark gray
                ' otherwise.
                Dim COMPATIBLE As Boolean = AUDIO_COMPATIBLE(Tag, C)

                If COMPATIBLE = False Then
                    TRACK.AUDIO(C).B_TRACK.ForeColor = Color.FromArgb(250, 50, 50)
                Else
                    TRACK.AUDIO(C).B_TRACK.ForeColor = Color.DarkGray
                End If

                ' P_DEFAULT is only ever made visible here, never hidden.
                If MOVIE(Tag).AUDIO(C).DISPOSITION_DEFAULT = True Then TRACK.AUDIO(C).P_DEFAULT.Visible = True

                TRACK.AUDIO(C).L_INFO.Text = "(" & MOVIE(Tag).AUDIO(C).LANGUAGE.ToUpper.Trim & ") " &
                    MOVIE(Tag).AUDIO(C).CODEC_NAME_SHORT.ToUpper & " " &
                    MOVIE(Tag).AUDIO(C).CH & "CH " &
                    MOVIE(Tag).AUDIO(C).BITRATE & "K"

                ' Button captions come from TXT_BUTTON lookups indexed by the stream's current
                ' settings.
                TRACK.AUDIO(C).B_CODEC.Text = TXT_BUTTON.CODEC(MOVIE(Tag).AUDIO(C).CODEC).ToUpper
                TRACK.AUDIO(C).B_BPS.Text = TXT_BUTTON.BPS(MOVIE(Tag).AUDIO(C).BPS).ToUpper
                TRACK.AUDIO(C).B_DAN.Text = TXT_BUTTON.DAN(MOVIE(Tag).AUDIO(C).DAN).ToUpper

                ' With the COPY codec, B_BPS and B_DAN are disabled; nothing here enables them
                ' again.
                If MOVIE(Tag).AUDIO(C).CODEC = A_CODEC.COPY Then
                    TRACK.AUDIO(C).B_BPS.Enabled = False
                    TRACK.AUDIO(C).B_DAN.Enabled = False
                End If

                POS_TOP += TRACK.AUDIO(C).Height + 2

            Next C

        End If

        ' Subtitle rows repeat the audio layout with their own compatibility check and extra
        ' labels.
        If MOVIE(Tag).SUBTITLE_STREAMS <> Nothing Then

            TRACK.SUBTITLE_HEADER = New UC_TRACK_S_HEADER With {.Parent = Me, .Left = 0, .Top = POS_TOP}
            POS_TOP += TRACK.SUBTITLE_HEADER.Height + 2

            ReDim TRACK.SUBTITLE(MOVIE(Tag).SUBTITLE_STREAMS - 1)

            For C As Integer = 0 To MOVIE(Tag).SUBTITLE_STREAMS - 1

                TRACK.SUBTITLE(C) = New UC_TRACK_S With {.Parent = Me, .Tag = C, .Left = 0, .Top = POS_TOP}

                TRACK.SUBTITLE(C).B_TRACK.Text = " " & MOVIE(Tag).SUBTITLE(C).STREAM.ToString("0#")

                Select Case MOVIE(Tag).SUBTITLE(C).ENABLED
                    Case True
                        TRACK.SUBTITLE(C).P_TRACK.BackColor = Color.FromArgb(50, 175, 50)
                    Case False
                        TRACK.SUBTITLE(C).P_TRACK.BackColor = Color.FromArgb(250, 50, 50)
                End Select

                Dim COMPATIBLE As Boolean = SUBTITLE_COMPATIBLE(Tag, C)

                If COMPATIBLE = False Then
                    TRACK.SUBTITLE(C).B_TRACK.ForeColor = Color.FromArgb(250, 50, 50)
                Else
                    TRACK.SUBTITLE(C).B_TRACK.ForeColor = Color.DarkGray
                End If

                If MOVIE(Tag).SUBTITLE(C).DISPOSITION_DEFAULT = True Then TRACK.SUBTITLE(C).P_DEFAULT.Visible = True

                ' L_FORCED shows "FORCED" only for forced subtitles and is cleared otherwise.
                Select Case MOVIE(Tag).SUBTITLE(C).DISPOSITION_FORCED
                    Case True
                        TRACK.SUBTITLE(C).L_FORCED.Text = "FORCED"
                    Case False
                        TRACK.SUBTITLE(C).L_FORCED.Text = String.Empty
                End Select

                TRACK.SUBTITLE(C).L_INFO.Text = "(" + MOVIE(Tag).SUBTITLE(C).LANGUAGE.ToUpper.Trim + ") "
                ' Maps the short codec name to a display tag, e.g. SUBRIP gives "SRT". An unlisted
                ' codec leaves only the language in parentheses.
                Select Case MOVIE(Tag).SUBTITLE(C).CODEC_NAME_SHORT.ToUpper
                    Case "SUBRIP"
                        TRACK.SUBTITLE(C).L_INFO.Text += "SRT"
                    Case "ASS"
                        TRACK.SUBTITLE(C).L_INFO.Text += "ASS"
                    Case "SSA"
                        TRACK.SUBTITLE(C).L_INFO.Text += "SSA"
                    Case "MOV_TEXT"
                        TRACK.SUBTITLE(C).L_INFO.Text += "MOV"
                    Case "DVD_SUBTITLE"
                        TRACK.SUBTITLE(C).L_INFO.Text += "DVD"
                    Case "DVB_SUBTITLE"
                        TRACK.SUBTITLE(C).L_INFO.Text += "DVB"
                    Case "HDMV_PGS_SUBTITLE"
                        TRACK.SUBTITLE(C).L_INFO.Text += "BLU-RAY"
                End Select

                ' Marks text codecs as usable for both MKV and MP4 and bitmap codecs as unusable
                ' for MP4. Unlisted codecs leave these three labels as designed.
                Select Case MOVIE(Tag).SUBTITLE(C).CODEC_NAME_SHORT.ToUpper
                    Case "SUBRIP", "ASS", "SSA", "MOV_TEXT"
                        TRACK.SUBTITLE(C).L_BITMAP.Text = "TEXT"
                        TRACK.SUBTITLE(C).L_I1.Text = " " + MOVIE(Tag).SUBTITLE(C).CODEC_NAME_LONG.ToUpper
                        TRACK.SUBTITLE(C).L_I2.Text = " COMPATIBLE WITH BOTH MKV AND MP4 OUTPUT FILES"
                    Case "DVD_SUBTITLE", "DVB_SUBTITLE", "HDMV_PGS_SUBTITLE"
                        TRACK.SUBTITLE(C).L_BITMAP.Text = "BITMAP"
                        TRACK.SUBTITLE(C).L_I1.Text = " " + MOVIE(Tag).SUBTITLE(C).CODEC_NAME_LONG.ToUpper
                        TRACK.SUBTITLE(C).L_I2.Text = " CAN NOT BE USED FOR MP4 OUTPUT FILES"
                End Select

                POS_TOP += TRACK.SUBTITLE(C).Height + 2

            Next C

        End If

    End Sub
End Class
