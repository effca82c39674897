''' <summary>
''' Dialog form that sits over MAIN's P_BODY panel, 4 pixels in, and slides its return panel down
''' from above the top edge when loaded. Load calls BUTTONS with APP.FORM_SHOW; Closing calls it
''' with APP.FORM_HIDE and resets B4_STATE to APP.NORMAL.
''' </summary>
Public Class F_DIALOG

    Private T_RETURN As New Timer
    Private RETURN_SLIDER_TOP As Integer

    '===================================================================================================================================================

    Private Sub F_DIALOG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BUTTONS(APP.FORM_SHOW)
        Me.Left = MAIN.Left + MAIN.P_BODY.Left + 4
        Me.Top = MAIN.Top + MAIN.P_BODY.Top + 4
        Me.Width = MAIN.P_BODY.Width
        Me.Height = MAIN.P_BODY.Height
        T_RETURN_BUTTON_START()
        ' Leaves no control focused when the form opens.
        Me.ActiveControl = Nothing
    End Sub

    '-----------------------

    Private Sub F_DIALOG_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        BUTTONS(APP.FORM_HIDE)
        B4_STATE = APP.NORMAL
    End Sub

    '-----------------------

    Private Sub B_RETURN_Click(sender As Object, e As EventArgs) Handles B_RETURN.Click
        B_RETURN.Refresh()
        ' Moves focus back to MAIN's header before this form closes.
        MAIN.P_HEADER.Focus()
        Me.Close()
    End Sub

    '===================================================================================================================================================

    Private Sub T_RETURN_BUTTON_START()
        ' Starts the panel fully above the form, hidden.
        RETURN_SLIDER_TOP = (0 - P_RETURN.Height)
        P_RETURN.Top = RETURN_SLIDER_TOP
        P_RETURN.Visible = True
        AddHandler T_RETURN.Tick, AddressOf T_RETURN_Tick
        T_RETURN.Interval = 10
        T_RETURN.Start()
    End Sub
    '-----------------------
    Private Sub T_RETURN_Tick(obj As Object, e As EventArgs)
        RETURN_SLIDER_TOP += 2
        P_RETURN.Top = RETURN_SLIDER_TOP
        ' At 2 pixels per 10 ms tick, a height of 31 goes -31, -29, …, 1, then stops.
        If RETURN_SLIDER_TOP > -1 Then
            T_RETURN.Stop()
            RemoveHandler T_RETURN.Tick, AddressOf T_RETURN_Tick
            ' The timer is disposed here, so the slide runs only once per form instance.
            T_RETURN.Dispose()
            ' Snaps an overshoot, such as 1, back to 0.
            P_RETURN.Top = 0
        End If
    End Sub
    '----------------------

    '===================================================================================================================================================

End Class
