''' <summary>
''' Settings panel form that sits over the main window's body area, fades in on load and out on
''' close, and slides its return bar down from above. Buttons cycle the thread mode and the default
''' audio and subtitle selection modes, and the language lists pick an index into the ISO369 name
''' tables. Each change is written to the B4 fields and then to My.Settings. Clicking PB_FF shows
''' FF_LOG in a text box that covers the form. Both animations run on 10 ms timers driven by T_FF
''' and RETURN_SLIDER_TOP.
''' </summary>
Public Class F_SETTINGS

    ''' <summary>
    ''' Fade state read on each tick; FADE_FINISH makes the next tick stop, unhook and dispose the
    ''' timer.
    ''' </summary>
    Private Enum F_FADE
        FADE_IN
        FADE_OUT
        FADE_FINISH
    End Enum

    Dim T_FADE As New Timer
    Dim T_FF As F_FADE

    ''' <summary>
    ''' Current top of P_RETURN during the slide, counting up from minus its height toward zero.
    ''' </summary>
    Dim RETURN_SLIDER_TOP As Integer
    Dim T_RETURN As New Timer

    ''' <summary>
    ''' Puts the form 4 pixels inside MAIN's P_BODY and gives it the panel's size. Opacity starts at
    ''' 0 so the fade-in ticks can raise it.
    ''' </summary>
    Private Sub F_SETTINGS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BUTTONS(APP.FORM_SHOW)
        Left = MAIN.Left + MAIN.P_BODY.Left + 4
        Top = MAIN.Top + MAIN.P_BODY.Top + 4
        Width = MAIN.P_BODY.Width
        Height = MAIN.P_BODY.Height
        Opacity = 0
        T_FADE_START(F_FADE.FADE_IN)
        T_RETURN_BUTTON_START()
        ActiveControl = Nothing
    End Sub

    ''' <summary>
    ''' Holds the close until the fade-out reaches zero opacity. DoEvents keeps the timer's Tick
    ''' events running while this loop waits.
    ''' </summary>
    Private Sub F_SETTINGS_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        T_FADE_START(F_FADE.FADE_OUT)
        While Opacity > 0.0
            Threading.Thread.Sleep(10)
            Application.DoEvents()
        End While
        BUTTONS(APP.FORM_HIDE)
    End Sub

    Private Sub T_FADE_START(ByVal TFF As F_FADE)
        T_FF = TFF
        AddHandler T_FADE.Tick, AddressOf T_FADE_Tick
        T_FADE.Interval = 10
        T_FADE.Start()
    End Sub

    ''' <summary>
    ''' Steps opacity by 0.2 per tick. From 0, a fade-in reads 0.2, 0.4, 0.6, 0.8 and 1.0. One more
    ''' tick pins it to 1.0 and sets FADE_FINISH, and the tick after that stops the timer. Fade-out
    ''' mirrors this down to 0.
    ''' </summary>
    Private Sub T_FADE_Tick(ByVal obj As Object, e As EventArgs)
        Select Case T_FF
            Case F_FADE.FADE_IN
                If Opacity < 1.0 Then
                    Opacity += 0.2
                Else
                    Opacity = 1.0
                    T_FF = F_FADE.FADE_FINISH
                End If

            Case F_FADE.FADE_OUT
                If Opacity > 0.0 Then
                    Opacity -= 0.2
                Else
                    Opacity = 0.0
                    T_FF = F_FADE.FADE_FINISH
                End If

            Case F_FADE.FADE_FINISH
                T_FADE.Stop()
                RemoveHandler T_FADE.Tick, AddressOf T_FADE_Tick
                T_FADE.Dispose()
        End Select
    End Sub

    ''' <summary>
    ''' While the log is open, a click only hides it, so the form closes only on a click with no log
    ''' shown.
    ''' </summary>
    Private Sub B_RETURN_Click(sender As Object, e As EventArgs) Handles B_RETURN.Click
        B_RETURN.Refresh()
        MAIN.P_HEADER.Focus()
        If T_LOG.Visible = True Then
            T_LOG.Visible = False
        Else
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Parks P_RETURN exactly its own height above the top edge so it starts out of view.
    ''' </summary>
    Private Sub T_RETURN_BUTTON_START()
        RETURN_SLIDER_TOP = -P_RETURN.Height
        P_RETURN.Top = RETURN_SLIDER_TOP
        P_RETURN.Visible = True
        AddHandler T_RETURN.Tick, AddressOf T_RETURN_Tick
        T_RETURN.Interval = 10
        T_RETURN.Start()
    End Sub

    ''' <summary>
    ''' Moves the bar 2 pixels per tick and stops once the top passes -1. With height 30 it reaches
    ''' 0 after 15 ticks. With height 31 it steps from -1 to 1, so the last line snaps it back to 0.
    ''' </summary>
    Private Sub T_RETURN_Tick(ByVal obj As Object, e As EventArgs)
        RETURN_SLIDER_TOP += 2
        P_RETURN.Top = RETURN_SLIDER_TOP
        If RETURN_SLIDER_TOP > -1 Then
            T_RETURN.Stop()
            RemoveHandler T_RETURN.Tick, AddressOf T_RETURN_Tick
            T_RETURN.Dispose()
            P_RETURN.Top = 0
        End If
    End Sub

    ''' <summary>
    ''' Toggles between MULTIPLE and THROTTLED. Any other value is left as it is, but its caption is
    ''' still shown and saved.
    ''' </summary>
    Private Sub B_THREADS_Click(sender As Object, e As EventArgs) Handles B_THREADS.Click
        Select Case B4.THREADS
            Case THREAD.MULTIPLE
                B4.THREADS = THREAD.THROTTLED

            Case THREAD.THROTTLED
                B4.THREADS = THREAD.MULTIPLE

        End Select
        B_THREADS.Text = TXT_BUTTON.THREADS(B4.THREADS).ToUpper
        My.Settings.FF_THREADS = B4.THREADS
    End Sub

    ''' <summary>
    ''' Cycles NONE, FIRST, LANGUAGE, ALL and back to NONE. The language button and list are enabled
    ''' only while the mode is LANGUAGE.
    ''' </summary>
    Private Sub B_A_MODE_Click(sender As Object, e As EventArgs) Handles B_A_MODE.Click
        Select Case B4.AUDIO_DEFAULT
            Case SELECTION.NONE
                B4.AUDIO_DEFAULT = SELECTION.FIRST

            Case SELECTION.FIRST
                B4.AUDIO_DEFAULT = SELECTION.LANGUAGE

            Case SELECTION.LANGUAGE
                B4.AUDIO_DEFAULT = SELECTION.ALL

            Case SELECTION.ALL
                B4.AUDIO_DEFAULT = SELECTION.NONE

        End Select

        B_A_MODE.Text = TXT_BUTTON.SELECTION_MODE(B4.AUDIO_DEFAULT).ToUpper
        Select Case B4.AUDIO_DEFAULT
            Case SELECTION.LANGUAGE
                B_A_LANGUAGE.Enabled = True
                CB_A_CODE.Enabled = True

            Case Else
                B_A_LANGUAGE.Enabled = False
                CB_A_CODE.Enabled = False

        End Select
        My.Settings.AUDIO_DEFAULT = B4.AUDIO_DEFAULT
    End Sub

    ''' <summary>
    ''' Same cycle and enabling rule as B_A_MODE_Click, for the subtitle fields and controls.
    ''' </summary>
    Private Sub B_S_MODE_Click(sender As Object, e As EventArgs) Handles B_S_MODE.Click
        Select Case B4.SUBTITLE_DEFAULT
            Case SELECTION.NONE
                B4.SUBTITLE_DEFAULT = SELECTION.FIRST

            Case SELECTION.FIRST
                B4.SUBTITLE_DEFAULT = SELECTION.LANGUAGE

            Case SELECTION.LANGUAGE
                B4.SUBTITLE_DEFAULT = SELECTION.ALL

            Case SELECTION.ALL
                B4.SUBTITLE_DEFAULT = SELECTION.NONE

        End Select
        B_S_MODE.Text = TXT_BUTTON.SELECTION_MODE(B4.SUBTITLE_DEFAULT).ToUpper
        Select Case B4.SUBTITLE_DEFAULT
            Case SELECTION.LANGUAGE
                B_S_LANGUAGE.Enabled = True
                CB_S_CODE.Enabled = True

            Case Else
                B_S_LANGUAGE.Enabled = False
                CB_S_CODE.Enabled = False

        End Select
        My.Settings.SUBTITLE_DEFAULT = B4.SUBTITLE_DEFAULT
    End Sub

    ''' <summary>
    ''' The list position itself becomes the stored language and indexes both name tables, so
    ''' CB_A_CODE's items must follow their order. The caption is the English name, three spaces,
    ''' then the native name in parentheses.
    ''' </summary>
    Private Sub CB_A_CODE_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CB_A_CODE.SelectedIndexChanged
        B4.AUDIO_ISO369 = CB_A_CODE.SelectedIndex

        B_A_LANGUAGE.Text = ISO369_ENGLISH(B4.AUDIO_ISO369).ToUpper + "   (" + ISO369_NATIVE(B4.AUDIO_ISO369).ToUpper + ")"
        My.Settings.AUDIO_ISO369 = B4.AUDIO_ISO369
        ActiveControl = Nothing
    End Sub

    ''' <summary>
    ''' Subtitle counterpart of CB_A_CODE_SelectedIndexChanged, with the same ordering rule for
    ''' CB_S_CODE.
    ''' </summary>
    Private Sub CB_S_CODE_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CB_S_CODE.SelectedIndexChanged
        B4.SUBTITLE_ISO369 = CB_S_CODE.SelectedIndex

        B_S_LANGUAGE.Text = ISO369_ENGLISH(B4.SUBTITLE_ISO369).ToUpper + "   (" + ISO369_NATIVE(B4.SUBTITLE_ISO369).ToUpper + ")"
        My.Settings.SUBTITLE_ISO369 = B4.SUBTITLE_ISO369
        ActiveControl = Nothing
    End Sub

    ''' <summary>
    ''' Shifts the image one pixel left and down from its rest position (1, 243) to look pressed.
    ''' MouseLeave and MouseUp put it back.
    ''' </summary>
    Private Sub PB_FF_MouseDown(sender As Object, e As MouseEventArgs) Handles PB_FF.MouseDown
        PB_FF.Left = 0
        PB_FF.Top = 244
        PB_FF.Refresh()
    End Sub

    Private Sub PB_FF_MouseLeave(sender As Object, e As EventArgs) Handles PB_FF.MouseLeave
        PB_FF.Left = 1
        PB_FF.Top = 243
        PB_FF.Refresh()
    End Sub

    ''' <summary>
    ''' Stretches T_LOG over the whole form and fills it from FF_LOG. P_RETURN is brought in front
    ''' so the return button stays clickable and can hide the log.
    ''' </summary>
    Private Sub PB_FF_MouseUp(sender As Object, e As MouseEventArgs) Handles PB_FF.MouseUp
        PB_FF.Left = 1
        PB_FF.Top = 243
        PB_FF.Refresh()

        T_LOG.Left = 0
        T_LOG.Top = 0
        T_LOG.Width = Width
        T_LOG.Height = Height

        T_LOG.Text = FF_LOG.ToString
        T_LOG.Visible = True
        P_RETURN.BringToFront()
    End Sub

    ''' <summary>
    ''' Each link handler passes a fixed web address to Process.Start, which opens it with the
    ''' system's default handler.
    ''' </summary>
    Private Sub LL_BOX4_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LL_BOX4.LinkClicked
        Process.Start("http://www.videohelp.com/")
    End Sub

    Private Sub LL_FFMPEG_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LL_FFMPEG.LinkClicked
        Process.Start("https://www.ffmpeg.org/")
    End Sub

    Private Sub LL_DAN_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LL_DAN.LinkClicked
        Process.Start("http://muldersoft.com/")
    End Sub

    ''' <summary>
    ''' Same pressed look as PB_FF, from rest position (375, 252). MouseUp only restores the image.
    ''' </summary>
    Private Sub PB_BC_MouseDown(sender As Object, e As MouseEventArgs) Handles PB_BC.MouseDown
        PB_BC.Left = 374
        PB_BC.Top = 253
        PB_BC.Refresh()
    End Sub

    Private Sub PB_BC_MouseLeave(sender As Object, e As EventArgs) Handles PB_BC.MouseLeave
        PB_BC.Left = 375
        PB_BC.Top = 252
        PB_BC.Refresh()
    End Sub

    Private Sub PB_BC_MouseUp(sender As Object, e As MouseEventArgs) Handles PB_BC.MouseUp
        PB_BC.Left = 375
        PB_BC.Top = 252
        PB_BC.Refresh()
    End Sub
End Class
