''' <summary>
''' A user control that edits one audio track of the movie selected on F_TRACKS, reading and writing
''' MOVIE(F_TRACKS.Tag).AUDIO(Me.Tag). Its buttons toggle the track's enabled flag and DAN setting,
''' or open a pop-up list for codec and BPS. The list is made of buttons cloned from the clicked one
''' and stacked on F_TRACKS. CC_LIST and the four bound fields hold that list between calls. Picking
''' an entry writes the track data and tears the list down, as does leaving the list's rectangle.
''' </summary>
Public Class UC_TRACK_A

    ' INFO
    'https://stackoverflow.com/questions/3776235/show-tooltip-with-delay-and-without-using-the-component-that-has-the-tooltip


    ' VARIABLES
    ' --- --- --- ---
    Private CC_LIST() As Button ' CONTEXT CLONES
    ''' <summary>
    ''' Bounds of the open pop-up in this control's client coordinates, set by CC_RECTANGLE and
    ''' tested by CC_LIST_LEAVE.
    ''' </summary>
    Private CC_T As Integer ' TOP
    Private CC_B As Integer ' BOTTOM
    Private CC_L As Integer ' LEFT
    Private CC_R As Integer ' RIGHT

    Private Sub L_INFO_MouseEnter(sender As Object, e As EventArgs) Handles L_INFO.MouseEnter
        ' The tooltip is rebuilt on each hover, so it shows the current title.
        TT_A.SetToolTip(L_INFO, MOVIE(F_TRACKS.Tag).AUDIO(Me.Tag).TITLE.ToUpper)
    End Sub
    Private Sub B_TRACK_Click(sender As Object, e As EventArgs) Handles B_TRACK.Click
        Dim EN As Boolean = MOVIE(F_TRACKS.Tag).AUDIO(Me.Tag).ENABLED
        ' A disabled track is shown red and an enabled one green.
        Select Case EN
            Case True
                MOVIE(F_TRACKS.Tag).AUDIO(Me.Tag).ENABLED = False
                P_TRACK.BackColor = Color.FromArgb(250, 50, 50)
            Case False
                MOVIE(F_TRACKS.Tag).AUDIO(Me.Tag).ENABLED = True
                P_TRACK.BackColor = Color.FromArgb(50, 175, 50)
        End Select
    End Sub
    Private Sub B_CODEC_Click(sender As Object, e As EventArgs) Handles B_CODEC.Click
        CC_CLEAR()
        Dim s As Button = CType(sender, Button)
        ' One clone per codec text. A clone's index becomes its Tag, which CC_CODEC casts to
        ' A_CODEC, so the text order must match the enum values.
        ReDim CC_LIST(TXT_BUTTON.CODEC.Count - 1)
        For i As Integer = 0 To CC_LIST.Count - 1
            CC_LIST(i) = New Button
            AddHandler CC_LIST(i).Click, AddressOf CC_CODEC
            AddHandler CC_LIST(i).MouseLeave, AddressOf CC_LIST_LEAVE
            CC_CLONE(s, i)
            CC_LIST(i).Text = TXT_BUTTON.CODEC(i).ToUpper
            CC_LIST(i).Visible = True
            CC_LIST(i).Show()
            CC_LIST(i).BringToFront()
        Next
        CC_RECTANGLE(s)
    End Sub
    Private Sub CC_CODEC(sender As Object, e As EventArgs)
        CC_CLEAR()
        ' The clicked clone's Tag is its list index, taken here as the codec value.
        MOVIE(F_TRACKS.Tag).AUDIO(Me.Tag).CODEC = CType(CType(sender, Button).Tag, A_CODEC)
        B_CODEC.Text = TXT_BUTTON.CODEC(MOVIE(F_TRACKS.Tag).AUDIO(Me.Tag).CODEC).ToUpper
        Select Case MOVIE(F_TRACKS.Tag).AUDIO(Me.Tag).CODEC
            ' COPY disables the bitrate and DAN buttons; any other codec enables them.
            Case A_CODEC.COPY
                B_BPS.Enabled = False
                B_DAN.Enabled = False
            Case Else
                B_BPS.Enabled = True
                B_DAN.Enabled = True
        End Select

        Dim ACC As Boolean = AUDIO_COMPATIBLE(F_TRACKS.Tag, Me.Tag)
        ' The track button's text turns red when AUDIO_COMPATIBLE reports the track as
        ' incompatible.
        If Not ACC Then B_TRACK.ForeColor = Color.FromArgb(250, 50, 50) Else B_TRACK.ForeColor = Color.DarkGray


    End Sub

    Private Sub B_BPS_Click(sender As Object, e As EventArgs) Handles B_BPS.Click
        CC_CLEAR()
        Dim s As Button = CType(sender, Button)
        ReDim CC_LIST(TXT_BUTTON.BPS.Count - 1)
        For i As Integer = 0 To CC_LIST.Count - 1
            CC_LIST(i) = New Button
            AddHandler CC_LIST(i).Click, AddressOf CC_BPS
            AddHandler CC_LIST(i).MouseLeave, AddressOf CC_LIST_LEAVE
            CC_CLONE(s, i)
            CC_LIST(i).Text = TXT_BUTTON.BPS(i).ToUpper
            CC_LIST(i).Visible = True
            CC_LIST(i).Show()
            CC_LIST(i).BringToFront()
        Next
        CC_RECTANGLE(s)
    End Sub
    Private Sub CC_BPS(sender As Object, e As EventArgs)
        CC_CLEAR()
        MOVIE(F_TRACKS.Tag).AUDIO(Me.Tag).BPS = CType(CType(sender, Button).Tag, A_BPS)
        B_BPS.Text = TXT_BUTTON.BPS(MOVIE(F_TRACKS.Tag).AUDIO(Me.Tag).BPS).ToUpper
    End Sub

    Private Sub B_DAN_Click(sender As Object, e As EventArgs) Handles B_DAN.Click
        ' Only the two known values swap; the text below is refreshed either way.
        Select Case MOVIE(F_TRACKS.Tag).AUDIO(Me.Tag).DAN
            Case A_DAN.ENABLED : MOVIE(F_TRACKS.Tag).AUDIO(Me.Tag).DAN = A_DAN.DISABLED
            Case A_DAN.DISABLED : MOVIE(F_TRACKS.Tag).AUDIO(Me.Tag).DAN = A_DAN.ENABLED
        End Select
        B_DAN.Text = TXT_BUTTON.DAN(MOVIE(F_TRACKS.Tag).AUDIO(Me.Tag).DAN).ToUpper
    End Sub

    ' SUBS FOR CONTEXT MENU
    ' --- --- --- ---
    Private Sub CC_CLEAR()
        ' Hides and disposes every clone of the current list, so a new list never overlaps an old
        ' one.
        If CC_LIST IsNot Nothing Then
            For i As Integer = 0 To CC_LIST.Count - 1
                RemoveHandler CC_LIST(i).MouseLeave, AddressOf CC_LIST_LEAVE
                CC_LIST(i).Hide()
                CC_LIST(i).Dispose()
            Next
        End If
    End Sub
    Private Sub CC_CLONE(ByVal BUTTON As Button, ByVal i As Integer)
        ' Clones sit on F_TRACKS, so this control's offset converts the button's position.
        CC_LIST(i).Parent = F_TRACKS
        CC_LIST(i).Tag = i
        CC_LIST(i).FlatStyle = BUTTON.FlatStyle
        CC_LIST(i).FlatAppearance.BorderSize = BUTTON.FlatAppearance.BorderSize
        CC_LIST(i).Font = BUTTON.Font
        CC_LIST(i).BackColor = Color.FromArgb(56, 56, 56)
        CC_LIST(i).ForeColor = Color.LightGray
        CC_LIST(i).TextAlign = ContentAlignment.MiddleCenter
        CC_LIST(i).Width = BUTTON.Width
        CC_LIST(i).Height = BUTTON.Height
        CC_LIST(i).Left = Me.Left + BUTTON.Left
        ' Item 0 covers the source button. For example, with Me.Top 100, button Top 5 and Height
        ' 20, item 2 has Top 145.
        CC_LIST(i).Top = Me.Top + BUTTON.Top + BUTTON.Height * i
    End Sub
    Private Sub CC_RECTANGLE(ByVal BUTTON As Button)
        CC_L = BUTTON.Left
        CC_R = CC_L + BUTTON.Width
        CC_T = BUTTON.Top
        ' For example, Top 5, Height 20 and 3 items give a bottom of 65.
        CC_B = CC_T + BUTTON.Height * CC_LIST.Count
    End Sub
    Private Sub CC_LIST_LEAVE(sender As Object, e As EventArgs)
        ' Leaving one clone for its neighbour stays inside the rectangle and keeps the list open.
        ' A point on the border counts as outside.
        With Me.PointToClient(MousePosition)
            Select Case True
                Case .X >= CC_R : CC_CLEAR()
                Case .X <= CC_L : CC_CLEAR()
                Case .Y >= CC_B : CC_CLEAR()
                Case .Y <= CC_T : CC_CLEAR()
            End Select
        End With
    End Sub



End Class
