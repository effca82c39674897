' Edits two stored output profiles, PROFILES(0) for the Matroska buttons and PROFILES(1) for the
' MP4 buttons, in a borderless overlay laid exactly over MAIN's body panel. On load, four separate
' WinForms timers run one-shot animations: an opacity fade, the return panel sliding down, the
' primary and secondary panels sliding right, and the current panel sliding left. Each timer
' detaches its handler and disposes itself once its target is reached. The codec and bitrate
' buttons open a dropdown made of generated buttons in CC_LIST, and picking one writes that
' button's index into the profile. Return calls PROFILES_SAVE and closes, while the profile
' picture toggles PROFILE_GLOBAL between MKV and MP4 and stores it in My.Settings.
Imports System.ComponentModel
Imports System.Threading

Public Class F_PROFILES

#Region " FADE VARIABLES AND PROCEDURES "

    ''' <summary>
    ''' States read by T_FADE_Tick. FADE_IN and FADE_OUT step the opacity, and FADE_FINISH makes the
    ''' next tick stop and dispose the timer.
    ''' </summary>
    Private Enum F_FADE As Integer
        FADE_IN
        FADE_OUT
        FADE_FINISH
    End Enum
    ''' <summary>
    ''' One timer serves both the fade-in on load and the fade-out on close. T_FF tells each tick
    ''' which way to move.
    ''' </summary>
    Private T_FADE As New System.Windows.Forms.Timer
    Private T_FF As F_FADE

#End Region

    Private Sub F_PROFILES_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        BUTTONS(APP.FORM_SHOW)

        ' Form coordinates are screen based, so MAIN's position is added to the panel's offset
        ' inside MAIN. For example, MAIN.Left 100 and P_BODY.Left 10 give Left 114.
        Left = MAIN.Left + MAIN.P_BODY.Left + 4
        Top = MAIN.Top + MAIN.P_BODY.Top + 4
        Width = MAIN.P_BODY.Width
        Height = MAIN.P_BODY.Height

        ' Starting fully transparent lets the fade-in grow from 0 in 0.2 steps, about five ticks.
        Opacity = 0
        T_FADE_START(F_FADE.FADE_IN)
        T_RETURN_BUTTON_START()
        T_SECONDARY_START()
        T_PROFILE_START()
        ' Clearing ActiveControl means no button shows focus when the overlay appears.
        ActiveControl = Nothing
    End Sub
    ''' <summary>
    ''' Closing blocks until the fade-out ends. Sleep plus DoEvents keeps pumping messages so the
    ''' UI-thread timer can still tick and lower Opacity; without DoEvents the loop would never
    ''' exit.
    ''' </summary>
    Private Sub F_PROFILES_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        T_FADE_START(F_FADE.FADE_OUT)
        While Opacity > 0
            Threading.Thread.Sleep(10)
            Application.DoEvents()
        End While
        BUTTONS(APP.FORM_HIDE)
    End Sub
    ''' <summary>
    ''' Sets the direction before starting so the first tick already moves the right way.
    ''' </summary>
    Private Sub T_FADE_START(ByVal TFF As F_FADE)
        T_FF = TFF
        AddHandler T_FADE.Tick, AddressOf T_FADE_Tick
        T_FADE.Interval = 10
        T_FADE.Start()
    End Sub
    ''' <summary>
    ''' When a bound is reached, the opacity is pinned to exactly 0 or 1 and the state switches to
    ''' FADE_FINISH. The tick after that stops the timer, so every fade lasts one tick longer than
    ''' its steps.
    ''' </summary>
    Private Sub T_FADE_Tick(ByVal obj As Object, ByVal e As EventArgs)
        Select Case T_FF
            Case F_FADE.FADE_IN
                If Opacity < 1 Then
                    Opacity += 0.2
                Else
                    Opacity = 1
                    T_FF = F_FADE.FADE_FINISH
                End If
            Case F_FADE.FADE_OUT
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
        ' Repaints the pressed button now, because Close then blocks in the fade-out loop.
        B_RETURN.Refresh()
        MAIN.P_HEADER.Focus()
        ' Saving runs before Close, so the values edited here are stored before the form fades
        ' out.
        PROFILES_SAVE()
        Close()
    End Sub

    ''' <summary>
    ''' Current Top of P_RETURN during the slide. It starts one panel height above the form, so the
    ''' panel enters from out of view.
    ''' </summary>
    Private RETURN_SLIDER_TOP As Integer
    Private T_RETURN As New System.Windows.Forms.Timer
    Private Sub T_RETURN_BUTTON_START()

        RETURN_SLIDER_TOP = -P_RETURN.Height
        P_RETURN.Top = RETURN_SLIDER_TOP
        P_RETURN.Visible = True
        AddHandler T_RETURN.Tick, AddressOf T_RETURN_Tick
        T_RETURN.Interval = 10
        T_RETURN.Start()

    End Sub
    Private Sub T_RETURN_Tick(ByVal obj As Object, ByVal e As EventArgs)

        ' Moves 2 pixels per tick. The stop test is "> -1", meaning "reached 0 or beyond". With a
        ' height of 31 the values run -31, -29 … -1, 1, and the final line snaps 1 back to 0.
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
    ''' One offset drives both P_SECONDARY and P_PRIMARY, so they slide as a pair. Both start one
    ''' P_SECONDARY width to the left of the form.
    ''' </summary>
    Private SECONDARY_SLIDER_LEFT As Integer
    Private T_SECONDARY As New System.Windows.Forms.Timer
    Private Sub T_SECONDARY_START()

        SECONDARY_SLIDER_LEFT = 0 - P_SECONDARY.Width

        P_SECONDARY.Left = SECONDARY_SLIDER_LEFT
        P_PRIMARY.Left = SECONDARY_SLIDER_LEFT
        P_SECONDARY.Visible = True
        P_PRIMARY.Visible = True

        AddHandler T_SECONDARY.Tick, AddressOf T_SECONDARY_Tick
        T_SECONDARY.Interval = 10
        T_SECONDARY.Start()

    End Sub
    Private Sub T_SECONDARY_Tick(ByVal obj As Object, ByVal e As EventArgs)

        ' Moves 8 pixels per tick. A width of 203 goes -203 … -3, 5, stops there, and is snapped
        ' to 0. A width of 200 reaches 0 exactly after 25 ticks.
        SECONDARY_SLIDER_LEFT += 8

        P_SECONDARY.Left = SECONDARY_SLIDER_LEFT
        P_PRIMARY.Left = SECONDARY_SLIDER_LEFT

        If SECONDARY_SLIDER_LEFT > -1 Then

            T_SECONDARY.Stop()
            RemoveHandler T_SECONDARY.Tick, AddressOf T_SECONDARY_Tick
            T_SECONDARY.Dispose()
            P_SECONDARY.Left = 0
            P_PRIMARY.Left = 0

        End If

    End Sub

    ''' <summary>
    ''' P_CURRENT starts at 418 plus its own width, which is off to the right, and moves left 8
    ''' pixels per tick.
    ''' </summary>
    Private PROFILE_SLIDER_LEFT As Integer
    Private T_PROFILE As New System.Windows.Forms.Timer
    Private Sub T_PROFILE_START()

        PROFILE_SLIDER_LEFT = 418 + P_CURRENT.Width
        P_CURRENT.Left = PROFILE_SLIDER_LEFT
        P_CURRENT.Visible = True

        AddHandler T_PROFILE.Tick, AddressOf T_PROFILE_Tick
        T_PROFILE.Interval = 10
        T_PROFILE.Start()

    End Sub
    Private Sub T_PROFILE_Tick(ByVal obj As Object, ByVal e As EventArgs)

        PROFILE_SLIDER_LEFT -= 8
        P_CURRENT.Left = PROFILE_SLIDER_LEFT

        ' Overshoot is allowed, then pinned. With a width of 100 the Left goes 518, 510 … 422,
        ' 414. The timer stops at 414, and the panel is set to 417.
        If PROFILE_SLIDER_LEFT <= 416 Then

            T_PROFILE.Stop()
            RemoveHandler T_PROFILE.Tick, AddressOf T_PROFILE_Tick
            T_PROFILE.Dispose()
            P_CURRENT.Left = 417

        End If
    End Sub

#Region "MATROSHKA"

    Private Sub B_MKV_CODEC_Click(sender As Object, e As EventArgs) Handles B_MKV_CODEC.Click

        ' Any open dropdown must be cleared before the ReDim below, because CC_CLEAR walks the old
        ' array.
        CC_CLEAR()
        Dim BUTTON As Button = DirectCast(sender, Button)
        ' ReDim to Count - 1 gives exactly one dropdown entry per codec label.
        ReDim CC_LIST(TXT_BUTTON.CODEC.Count - 1)

        For LOOP_INT As Integer = 0 To CC_LIST.Count - 1
            CC_LIST(LOOP_INT) = New Button
            ' Each entry gets the selection handler plus the shared MouseLeave handler, which
            ' closes the list once the pointer leaves it.
            AddHandler CC_LIST(LOOP_INT).Click, AddressOf CC_MKV_CODEC
            AddHandler CC_LIST(LOOP_INT).MouseLeave, AddressOf CC_LIST_LEAVE
            CC_CLONE(BUTTON, LOOP_INT)
            CC_LIST(LOOP_INT).Text = TXT_BUTTON.CODEC(LOOP_INT).ToUpper
            CC_LIST(LOOP_INT).Visible = True
            CC_LIST(LOOP_INT).Show()
            CC_LIST(LOOP_INT).BringToFront()
        Next

        ' Records the list's outer bounds for CC_LIST_LEAVE. It must come after the ReDim because
        ' it uses CC_LIST.Count.
        CC_RECTANGLE(BUTTON)

    End Sub
    Private Sub CC_MKV_CODEC(sender As Object, e As EventArgs)

        CC_CLEAR()
        ' Tag is the entry's position set in CC_CLONE, cast straight to A_CODEC. The A_CODEC
        ' values must therefore line up with the order of TXT_BUTTON.CODEC, and the label is then
        ' read back by that same number.
        PROFILES(0).CODEC = CType(DirectCast(sender, Button).Tag, A_CODEC)
        B_MKV_CODEC.Text = TXT_BUTTON.CODEC(PROFILES(0).CODEC).ToUpper

        ' COPY turns off the bitrate and DAN buttons of the same track. Any other codec turns them
        ' back on.
        Select Case PROFILES(0).CODEC
            Case A_CODEC.COPY
                B_MKV_BPS.Enabled = False
                B_MKV_DAN.Enabled = False
            Case Else
                B_MKV_BPS.Enabled = True
                B_MKV_DAN.Enabled = True
        End Select

    End Sub
    Private Sub B_MKV_BPS_Click(sender As Object, e As EventArgs) Handles B_MKV_BPS.Click

        CC_CLEAR()
        Dim BUTTON As Button = DirectCast(sender, Button)
        ReDim CC_LIST(TXT_BUTTON.BPS.Count - 1)

        For LOOP_INT As Integer = 0 To CC_LIST.Count - 1
            CC_LIST(LOOP_INT) = New Button
            AddHandler CC_LIST(LOOP_INT).Click, AddressOf CC_MKV_BPS
            AddHandler CC_LIST(LOOP_INT).MouseLeave, AddressOf CC_LIST_LEAVE
            CC_CLONE(BUTTON, LOOP_INT)
            CC_LIST(LOOP_INT).Text = TXT_BUTTON.BPS(LOOP_INT).ToUpper
            CC_LIST(LOOP_INT).Visible = True
            CC_LIST(LOOP_INT).Show()
            CC_LIST(LOOP_INT).BringToFront()
        Next

        CC_RECTANGLE(BUTTON)

    End Sub
    Private Sub CC_MKV_BPS(sender As Object, e As EventArgs)

        CC_CLEAR()
        ' Same index-to-enum mapping as the codec pick, so A_BPS must follow the order of
        ' TXT_BUTTON.BPS.
        PROFILES(0).BPS = CType(DirectCast(sender, Button).Tag, A_BPS)
        B_MKV_BPS.Text = TXT_BUTTON.BPS(PROFILES(0).BPS).ToUpper

    End Sub
    Private Sub B_MKV_DAN_Click(sender As Object, e As EventArgs) Handles B_MKV_DAN.Click

        ' Flips between ENABLED and DISABLED. Any other value is left as it is, and the label is
        ' still refreshed.
        Select Case PROFILES(0).DAN
            Case A_DAN.ENABLED
                PROFILES(0).DAN = A_DAN.DISABLED
            Case A_DAN.DISABLED
                PROFILES(0).DAN = A_DAN.ENABLED
        End Select

        B_MKV_DAN.Text = TXT_BUTTON.DAN(PROFILES(0).DAN).ToUpper

    End Sub

    ''' <summary>
    ''' Same dropdown as B_MKV_CODEC_Click, but its selection writes the CODEC_2 field of
    ''' PROFILES(0).
    ''' </summary>
    Private Sub B_MKV_CODEC_2_Click(sender As Object, e As EventArgs) Handles B_MKV_CODEC_2.Click

        CC_CLEAR()
        Dim BUTTON As Button = DirectCast(sender, Button)
        ReDim CC_LIST(TXT_BUTTON.CODEC.Count - 1)

        For LOOP_INT As Integer = 0 To CC_LIST.Count - 1
            CC_LIST(LOOP_INT) = New Button
            AddHandler CC_LIST(LOOP_INT).Click, AddressOf CC_MKV_CODEC_2
            AddHandler CC_LIST(LOOP_INT).MouseLeave, AddressOf CC_LIST_LEAVE
            CC_CLONE(BUTTON, LOOP_INT)
            CC_LIST(LOOP_INT).Text = TXT_BUTTON.CODEC(LOOP_INT).ToUpper
            CC_LIST(LOOP_INT).Visible = True
            CC_LIST(LOOP_INT).Show()
            CC_LIST(LOOP_INT).BringToFront()
        Next

        CC_RECTANGLE(BUTTON)

    End Sub
    Private Sub CC_MKV_CODEC_2(sender As Object, e As EventArgs)

        CC_CLEAR()
        PROFILES(0).CODEC_2 = CType(DirectCast(sender, Button).Tag, A_CODEC)
        B_MKV_CODEC_2.Text = TXT_BUTTON.CODEC(PROFILES(0).CODEC_2).ToUpper

        ' Enables or disables the second-track buttons only, leaving the first track's buttons
        ' alone.
        Select Case PROFILES(0).CODEC_2
            Case A_CODEC.COPY
                B_MKV_BPS_2.Enabled = False
                B_MKV_DAN_2.Enabled = False
            Case Else
                B_MKV_BPS_2.Enabled = True
                B_MKV_DAN_2.Enabled = True
        End Select

    End Sub
    Private Sub B_MKV_BPS_2_Click(sender As Object, e As EventArgs) Handles B_MKV_BPS_2.Click

        CC_CLEAR()
        Dim BUTTON As Button = DirectCast(sender, Button)
        ReDim CC_LIST(TXT_BUTTON.BPS.Count - 1)

        For LOOP_INT As Integer = 0 To CC_LIST.Count - 1
            CC_LIST(LOOP_INT) = New Button
            AddHandler CC_LIST(LOOP_INT).Click, AddressOf CC_MKV_BPS_2
            AddHandler CC_LIST(LOOP_INT).MouseLeave, AddressOf CC_LIST_LEAVE
            CC_CLONE(BUTTON, LOOP_INT)
            CC_LIST(LOOP_INT).Text = TXT_BUTTON.BPS(LOOP_INT).ToUpper
            CC_LIST(LOOP_INT).Visible = True
            CC_LIST(LOOP_INT).Show()
            CC_LIST(LOOP_INT).BringToFront()
        Next

        CC_RECTANGLE(BUTTON)

    End Sub
    Private Sub CC_MKV_BPS_2(sender As Object, e As EventArgs)

        CC_CLEAR()
        PROFILES(0).BPS_2 = CType(DirectCast(sender, Button).Tag, A_BPS)
        B_MKV_BPS_2.Text = TXT_BUTTON.BPS(PROFILES(0).BPS_2).ToUpper

    End Sub
    Private Sub B_MKV_DAN_2_Click(sender As Object, e As EventArgs) Handles B_MKV_DAN_2.Click

        Select Case PROFILES(0).DAN_2
            Case A_DAN.ENABLED
                PROFILES(0).DAN_2 = A_DAN.DISABLED
            Case A_DAN.DISABLED
                PROFILES(0).DAN_2 = A_DAN.ENABLED
        End Select

        B_MKV_DAN_2.Text = TXT_BUTTON.DAN(PROFILES(0).DAN_2).ToUpper

    End Sub

    ''' <summary>
    ''' MP4 copy of the Matroska handlers. Every MP4 handler reads and writes PROFILES(1) instead of
    ''' PROFILES(0).
    ''' </summary>
    Private Sub B_MP4_CODEC_Click(sender As Object, e As EventArgs) Handles B_MP4_CODEC.Click

        CC_CLEAR()
        Dim BUTTON As Button = DirectCast(sender, Button)
        ReDim CC_LIST(TXT_BUTTON.CODEC.Count - 1)

        For LOOP_INT As Integer = 0 To CC_LIST.Count - 1
            CC_LIST(LOOP_INT) = New Button
            AddHandler CC_LIST(LOOP_INT).Click, AddressOf CC_MP4_CODEC
            AddHandler CC_LIST(LOOP_INT).MouseLeave, AddressOf CC_LIST_LEAVE
            CC_CLONE(BUTTON, LOOP_INT)
            CC_LIST(LOOP_INT).Text = TXT_BUTTON.CODEC(LOOP_INT).ToUpper
            CC_LIST(LOOP_INT).Visible = True
            CC_LIST(LOOP_INT).Show()
            CC_LIST(LOOP_INT).BringToFront()
        Next

        CC_RECTANGLE(BUTTON)

    End Sub
    Private Sub CC_MP4_CODEC(sender As Object, e As EventArgs)

        CC_CLEAR()
        PROFILES(1).CODEC = CType(DirectCast(sender, Button).Tag, A_CODEC)
        B_MP4_CODEC.Text = TXT_BUTTON.CODEC(PROFILES(1).CODEC).ToUpper

        ' COPY on the MP4 first track disables only B_MP4_BPS and B_MP4_DAN.
        Select Case PROFILES(1).CODEC
            Case A_CODEC.COPY
                B_MP4_BPS.Enabled = False
                B_MP4_DAN.Enabled = False
            Case Else
                B_MP4_BPS.Enabled = True
                B_MP4_DAN.Enabled = True
        End Select

    End Sub
    Private Sub B_MP4_BPS_Click(sender As Object, e As EventArgs) Handles B_MP4_BPS.Click

        CC_CLEAR()
        Dim BUTTON As Button = DirectCast(sender, Button)
        ReDim CC_LIST(TXT_BUTTON.BPS.Count - 1)

        For LOOP_INT As Integer = 0 To CC_LIST.Count - 1
            CC_LIST(LOOP_INT) = New Button
            AddHandler CC_LIST(LOOP_INT).Click, AddressOf CC_MP4_BPS
            AddHandler CC_LIST(LOOP_INT).MouseLeave, AddressOf CC_LIST_LEAVE
            CC_CLONE(BUTTON, LOOP_INT)
            CC_LIST(LOOP_INT).Text = TXT_BUTTON.BPS(LOOP_INT).ToUpper
            CC_LIST(LOOP_INT).Visible = True
            CC_LIST(LOOP_INT).Show()
            CC_LIST(LOOP_INT).BringToFront()
        Next

        CC_RECTANGLE(BUTTON)

    End Sub
    Private Sub CC_MP4_BPS(sender As Object, e As EventArgs)

        CC_CLEAR()
        PROFILES(1).BPS = CType(DirectCast(sender, Button).Tag, A_BPS)
        B_MP4_BPS.Text = TXT_BUTTON.BPS(PROFILES(1).BPS).ToUpper

    End Sub
    Private Sub B_MP4_DAN_Click(sender As Object, e As EventArgs) Handles B_MP4_DAN.Click

        Select Case PROFILES(1).DAN
            Case A_DAN.ENABLED
                PROFILES(1).DAN = A_DAN.DISABLED
            Case A_DAN.DISABLED
                PROFILES(1).DAN = A_DAN.ENABLED
        End Select

        B_MP4_DAN.Text = TXT_BUTTON.DAN(PROFILES(1).DAN).ToUpper

    End Sub

    Private Sub B_MP4_CODEC_2_Click(sender As Object, e As EventArgs) Handles B_MP4_CODEC_2.Click

        CC_CLEAR()
        Dim BUTTON As Button = DirectCast(sender, Button)
        ReDim CC_LIST(TXT_BUTTON.CODEC.Count - 1)

        For LOOP_INT As Integer = 0 To CC_LIST.Count - 1
            CC_LIST(LOOP_INT) = New Button
            AddHandler CC_LIST(LOOP_INT).Click, AddressOf CC_MP4_CODEC_2
            AddHandler CC_LIST(LOOP_INT).MouseLeave, AddressOf CC_LIST_LEAVE
            CC_CLONE(BUTTON, LOOP_INT)
            CC_LIST(LOOP_INT).Text = TXT_BUTTON.CODEC(LOOP_INT).ToUpper
            CC_LIST(LOOP_INT).Visible = True
            CC_LIST(LOOP_INT).Show()
            CC_LIST(LOOP_INT).BringToFront()
        Next

        CC_RECTANGLE(BUTTON)

    End Sub
    Private Sub CC_MP4_CODEC_2(sender As Object, e As EventArgs)

        CC_CLEAR()
        PROFILES(1).CODEC_2 = CType(DirectCast(sender, Button).Tag, A_CODEC)
        B_MP4_CODEC_2.Text = TXT_BUTTON.CODEC(PROFILES(1).CODEC_2).ToUpper

        Select Case PROFILES(1).CODEC_2
            Case A_CODEC.COPY
                B_MP4_BPS_2.Enabled = False
                B_MP4_DAN_2.Enabled = False
            Case Else
                B_MP4_BPS_2.Enabled = True
                B_MP4_DAN_2.Enabled = True
        End Select

    End Sub
    Private Sub B_MP4_BPS_2_Click(sender As Object, e As EventArgs) Handles B_MP4_BPS_2.Click

        CC_CLEAR()
        Dim BUTTON As Button = DirectCast(sender, Button)
        ReDim CC_LIST(TXT_BUTTON.BPS.Count - 1)

        For LOOP_INT As Integer = 0 To CC_LIST.Count - 1
            CC_LIST(LOOP_INT) = New Button
            AddHandler CC_LIST(LOOP_INT).Click, AddressOf CC_MP4_BPS_2
            AddHandler CC_LIST(LOOP_INT).MouseLeave, AddressOf CC_LIST_LEAVE
            CC_CLONE(BUTTON, LOOP_INT)
            CC_LIST(LOOP_INT).Text = TXT_BUTTON.BPS(LOOP_INT).ToUpper
            CC_LIST(LOOP_INT).Visible = True
            CC_LIST(LOOP_INT).Show()
            CC_LIST(LOOP_INT).BringToFront()
        Next

        CC_RECTANGLE(BUTTON)

    End Sub
    Private Sub CC_MP4_BPS_2(sender As Object, e As EventArgs)

        CC_CLEAR()
        PROFILES(1).BPS_2 = CType(DirectCast(sender, Button).Tag, A_BPS)
        B_MP4_BPS_2.Text = TXT_BUTTON.BPS(PROFILES(1).BPS_2).ToUpper

    End Sub
    Private Sub B_MP4_DAN_2_Click(sender As Object, e As EventArgs) Handles B_MP4_DAN_2.Click

        Select Case PROFILES(1).DAN_2
            Case A_DAN.ENABLED
                PROFILES(1).DAN_2 = A_DAN.DISABLED
            Case A_DAN.DISABLED
                PROFILES(1).DAN_2 = A_DAN.ENABLED
        End Select

        B_MP4_DAN_2.Text = TXT_BUTTON.DAN(PROFILES(1).DAN_2).ToUpper

    End Sub

#End Region

#Region "COMBOCONTROLS"

    ''' <summary>
    ''' CC_LIST holds the open dropdown's buttons. CC_T, CC_B, CC_L and CC_R are its outer edges in
    ''' form client coordinates, set by CC_RECTANGLE.
    ''' </summary>
    Private CC_LIST() As Button
    Private CC_T, CC_B, CC_L, CC_R As Integer
    ''' <summary>
    ''' Each entry's MouseLeave handler is removed before hiding and disposing it, so the leave
    ''' logic cannot fire on buttons being torn down. The array itself is kept, so calling this
    ''' again walks the same entries.
    ''' </summary>
    Private Sub CC_CLEAR()
        If CC_LIST IsNot Nothing Then
            For II As Integer = 0 To CC_LIST.Count - 1
                RemoveHandler CC_LIST(II).MouseLeave, AddressOf CC_LIST_LEAVE
                CC_LIST(II).Hide()
                CC_LIST(II).Dispose()
            Next
        End If
        ' Each clear sets both labels back to a shared width of 555.
        L_MP4.Width = 555
        L_MKV.Width = L_MP4.Width
    End Sub
    Private Sub CC_CLONE(ByVal BUTTON As Button, ByVal i As Integer)

        ' Making the form the parent adds the entry to its controls. Tag stores the position that
        ' the selection handlers turn into an enum value.
        CC_LIST(i).Parent = Me
        CC_LIST(i).Tag = i
        CC_LIST(i).FlatStyle = BUTTON.FlatStyle
        CC_LIST(i).FlatAppearance.BorderSize = BUTTON.FlatAppearance.BorderSize
        CC_LIST(i).Font = BUTTON.Font
        CC_LIST(i).BackColor = Color.FromArgb(56, 56, 56)
        CC_LIST(i).ForeColor = Color.LightGray
        CC_LIST(i).TextAlign = ContentAlignment.MiddleCenter
        CC_LIST(i).Width = BUTTON.Width
        CC_LIST(i).Height = BUTTON.Height
        CC_LIST(i).Left = BUTTON.Left
        ' Entries stack downward from the clicked button, with entry 0 covering it exactly. With
        ' Top 100 and Height 25, entry 2 sits at Top 150.
        CC_LIST(i).Top = BUTTON.Top + (BUTTON.Height * i)

    End Sub
    Private Sub CC_RECTANGLE(ByVal BUTTON As Button)
        CC_L = BUTTON.Left
        CC_R = CC_L + BUTTON.Width
        CC_T = BUTTON.Top
        ' The bottom edge spans all entries. Four entries of height 25 starting at Top 100 give
        ' CC_B = 200.
        CC_B = CC_T + (BUTTON.Height * CC_LIST.Count)
    End Sub
    ''' <summary>
    ''' MouseLeave also fires when the pointer moves from one entry to the next, so the list is
    ''' cleared only when the pointer is outside the recorded rectangle. Landing exactly on an edge
    ''' counts as outside; with CC_R = 150, X = 150 clears.
    ''' </summary>
    Private Sub CC_LIST_LEAVE(sender As Object, e As EventArgs)
        If PointToClient(MousePosition).X >= CC_R Then
            CC_CLEAR()
        ElseIf PointToClient(MousePosition).X <= CC_L Then
            CC_CLEAR()
        ElseIf PointToClient(MousePosition).Y >= CC_B Then
            CC_CLEAR()
        ElseIf PointToClient(MousePosition).Y <= CC_T Then
            CC_CLEAR()
        End If
    End Sub

#End Region

#Region "PROFILE"

    ''' <summary>
    ''' The hover image matches the current profile, using the "_2" pictures for hover and the "_1"
    ''' pictures for rest.
    ''' </summary>
    Private Sub P_PROFILE_MouseEnter(sender As Object, e As EventArgs) Handles P_PROFILE.MouseEnter
        Select Case PROFILE_GLOBAL
            Case PROFILE.MKV
                P_PROFILE.Image = My.Resources.b_profile_mkv_2
            Case Else
                P_PROFILE.Image = My.Resources.b_profile_mp4_2
        End Select
        P_PROFILE.Refresh()
    End Sub
    Private Sub P_PROFILE_MouseDown(sender As Object, e As MouseEventArgs) Handles P_PROFILE.MouseDown
        ' Shifting 1 pixel left and 1 pixel down from the resting 460,201 gives a pressed look.
        ' MouseUp puts it back.
        P_PROFILE.Left = 459
        P_PROFILE.Top = 202
        P_PROFILE.Refresh()
    End Sub
    Private Sub P_PROFILE_MouseLeave(sender As Object, e As EventArgs) Handles P_PROFILE.MouseLeave
        Select Case PROFILE_GLOBAL
            Case PROFILE.MKV
                P_PROFILE.Image = My.Resources.b_profile_mkv_1
            Case Else
                P_PROFILE.Image = My.Resources.b_profile_mp4_1
        End Select
        P_PROFILE.Refresh()
    End Sub
    Private Sub P_PROFILE_MouseUp(sender As Object, e As MouseEventArgs) Handles P_PROFILE.MouseUp

        P_PROFILE.Left = 460
        P_PROFILE.Top = 201
        P_PROFILE.Refresh()
        ' Toggles the profile, with any value other than MKV becoming MKV. The hover image of the
        ' new profile is shown because the pointer is still over the picture.
        Select Case PROFILE_GLOBAL
            Case PROFILE.MKV
                PROFILE_GLOBAL = PROFILE.MP4
                P_PROFILE.Image = My.Resources.b_profile_mp4_2
                P_PROFILE.Refresh()
            Case Else
                PROFILE_GLOBAL = PROFILE.MKV
                P_PROFILE.Image = My.Resources.b_profile_mkv_2
                P_PROFILE.Refresh()
        End Select
        ' The new choice is written into My.Settings.PROFILE on every click.
        My.Settings.PROFILE = PROFILE_GLOBAL

    End Sub

#End Region

End Class
