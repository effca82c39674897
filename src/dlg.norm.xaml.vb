' Dialog for editing one numeric setting at a time. Selection picks which setting applies. The
' KeyDown handler lets through only digits and, where that setting allows them, a period or a
' minus sign. Enter or the exit button then runs NORM_UPDATE, which parses the text, replaces an
' out-of-range value with a fixed default, and writes the result to a UCS field, a UCS TextBox and
' My.Settings. It then saves and hides the window rather than closing it, so the same instance can
' be shown again.
Imports System.Windows

Public Class DLG_NORM

    Public Enum NORM
        _F
        _G
        _P
        _M
        _R
        _N
        _C
        _B
        _S
        _I
        _LRA
        _TP
    End Enum

    Private _Selection As NORM
    ''' <summary>
    ''' Selection decides both which keys KeyDown accepts and which branch NORM_UPDATE takes. _N, _C
    ''' and _B have no branch there, so for them NORM_UPDATE only saves and hides.
    ''' </summary>
    Public Property Selection() As NORM
        Get
            Return _Selection
        End Get
        Set(ByVal value As NORM)
            _Selection = value
        End Set
    End Property

    'SET FOCUS ON DIALOG OPEN
    Private Sub DLG_NORM_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Activated fires on every activation, so each time the dialog is shown the whole value is
        ' selected and typing replaces it.
        NORM_VALUE.Focus()
        NORM_VALUE.Select(0, NORM_VALUE.Text.Length)
    End Sub

    'VALUE KEY DOWN
    Private Sub NORM_VALUE_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles NORM_VALUE.KeyDown

        If e.Key = Input.Key.Return Then

            ' Enter commits the value, just as the exit button does.
            NORM_UPDATE()

        ElseIf e.Key < 34 Or (e.Key > 43 And e.Key < 74) Or e.Key > 83 Then

            ' Keys 34 to 43 are Key.D0 to Key.D9 and 74 to 83 are Key.NumPad0 to Key.NumPad9, so
            ' only non-digit keys get here. All of them except Delete, Backspace, period and minus
            ' are swallowed by marking the event handled.
            If e.Key <> Input.Key.Delete And e.Key <> Input.Key.Back And e.Key <> Input.Key.OemPeriod And e.Key <> Input.Key.OemMinus Then

                e.Handled = True

            End If

            If e.Key = Input.Key.OemPeriod Then

                ' A period is allowed only for settings stored as Double. _F and _G, which are
                ' parsed as integers, fall to Case Else and accept whole digits only, as do _N, _C
                ' and _B.
                Select Case Selection
                    Case DLG_NORM.NORM._P
                    Case DLG_NORM.NORM._M
                    Case DLG_NORM.NORM._R
                    Case DLG_NORM.NORM._S
                    Case DLG_NORM.NORM._I
                    Case DLG_NORM.NORM._LRA
                    Case DLG_NORM.NORM._TP
                    Case Else
                        e.Handled = True
                End Select

            End If

            If e.Key = Input.Key.OemMinus Then

                ' A minus sign is allowed only for _I and _TP, the two settings whose valid ranges
                ' are negative.
                Select Case Selection
                    Case DLG_NORM.NORM._I
                    Case DLG_NORM.NORM._TP
                    Case Else
                        e.Handled = True
                End Select

            End If

        End If

    End Sub
    ''' <summary>
    ''' When a parse fails, TryParse stores 0 and Hide runs, but the method carries on and that 0
    ''' goes through the range check. For example, bad text under _F becomes 500, while under _R or
    ''' _S it stays 0.
    ''' </summary>
    Private Sub NORM_UPDATE()

        'SET
        Select Case Selection

            'DAN F
            Case DLG_NORM.NORM._F
                If Int32.TryParse(Me.NORM_VALUE.Text, UCS.Settings_DAN_F) = False Then Me.Hide()
                If UCS.Settings_DAN_F < 10 Or UCS.Settings_DAN_F > 8000 Then UCS.Settings_DAN_F = 500
                UCS.DAN_F_VALUE.Text = UCS.Settings_DAN_F
                My.Settings.DAN_F = UCS.Settings_DAN_F

                'DAN G
            Case DLG_NORM.NORM._G
                If Int32.TryParse(Me.NORM_VALUE.Text, UCS.Settings_DAN_G) = False Then Me.Hide()
                If UCS.Settings_DAN_G < 3 Or UCS.Settings_DAN_G > 301 Then UCS.Settings_DAN_G = 31
                ' The value is kept odd, so 100 becomes 99 and 4 becomes 3, which keeps it within
                ' 3 to 301.
                If UCS.Settings_DAN_G Mod 2 = 0 Then UCS.Settings_DAN_G -= 1
                UCS.DAN_G_VALUE.Text = UCS.Settings_DAN_G
                My.Settings.DAN_G = UCS.Settings_DAN_G

                'DAN P
            Case DLG_NORM.NORM._P
                If Double.TryParse(Me.NORM_VALUE.Text, UCS.Settings_DAN_P) = False Then Me.Hide()
                If UCS.Settings_DAN_P < 0.1 Or UCS.Settings_DAN_P > 1 Then UCS.Settings_DAN_P = 0.9
                UCS.DAN_P_VALUE.Text = String.Format("{0:0.00}", UCS.Settings_DAN_P)
                My.Settings.DAN_P = UCS.Settings_DAN_P

                'DAN M
            Case DLG_NORM.NORM._M
                If Double.TryParse(Me.NORM_VALUE.Text, UCS.Settings_DAN_M) = False Then Me.Hide()
                If UCS.Settings_DAN_M < 1 Or UCS.Settings_DAN_M > 100 Then UCS.Settings_DAN_M = 10
                UCS.DAN_M_VALUE.Text = String.Format("{0:0.0}", UCS.Settings_DAN_M)
                My.Settings.DAN_M = UCS.Settings_DAN_M

                'DAN R
            Case DLG_NORM.NORM._R
                If Double.TryParse(Me.NORM_VALUE.Text, UCS.Settings_DAN_R) = False Then Me.Hide()
                ' The value is rounded to one decimal before the range check, so 1.04 becomes 1.0
                ' and is accepted, and 0.46 becomes 0.5.
                UCS.Settings_DAN_R = Math.Round(UCS.Settings_DAN_R, 1)
                If UCS.Settings_DAN_R < 0 Or UCS.Settings_DAN_R > 1 Then UCS.Settings_DAN_R = 0
                UCS.DAN_R_VALUE.Text = String.Format("{0:0.0}", UCS.Settings_DAN_R)
                My.Settings.DAN_R = UCS.Settings_DAN_R

                'DAN S
            Case DLG_NORM.NORM._S
                If Double.TryParse(Me.NORM_VALUE.Text, UCS.Settings_DAN_S) = False Then Me.Hide()
                If UCS.Settings_DAN_S < 0 Or UCS.Settings_DAN_S > 30 Then UCS.Settings_DAN_S = 0
                UCS.DAN_S_VALUE.Text = String.Format("{0:0.0}", UCS.Settings_DAN_S)
                My.Settings.DAN_S = UCS.Settings_DAN_S

                'NORM I
            Case DLG_NORM.NORM._I
                If Double.TryParse(Me.NORM_VALUE.Text, UCS.Settings_NORM_I) = False Then Me.Hide()
                If UCS.Settings_NORM_I < -70 Or UCS.Settings_NORM_I > -5 Then UCS.Settings_NORM_I = -16
                ' The space inside the format string is a literal, so -16 is shown as "-16.0 ".
                UCS.NORM_I_VALUE.Text = String.Format("{0:0.0 }", UCS.Settings_NORM_I)
                My.Settings.NORM_I = UCS.Settings_NORM_I

                'NORM LRA
            Case DLG_NORM.NORM._LRA
                If Double.TryParse(Me.NORM_VALUE.Text, UCS.Settings_NORM_LRA) = False Then Me.Hide()
                If UCS.Settings_NORM_LRA < -1 Or UCS.Settings_NORM_LRA > 20 Then UCS.Settings_NORM_LRA = 7
                UCS.NORM_LRA_VALUE.Text = String.Format("{0:0.0}", UCS.Settings_NORM_LRA)
                My.Settings.NORM_LRA = UCS.Settings_NORM_LRA

                'NORM TP
            Case DLG_NORM.NORM._TP
                If Double.TryParse(Me.NORM_VALUE.Text, UCS.Settings_NORM_TP) = False Then Me.Hide()
                If UCS.Settings_NORM_TP < -9 Or UCS.Settings_NORM_TP > 0 Then UCS.Settings_NORM_TP = -2
                UCS.NORM_TP_VALUE.Text = String.Format("{0:0.0 }", UCS.Settings_NORM_TP)
                My.Settings.NORM_TP = UCS.Settings_NORM_TP

        End Select

        'SAVE
        My.Settings.Save()

        'CLOSE
        Me.Hide()


    End Sub

    'EXIT
    Private Sub BUTTON_EXIT_Click(sender As Object, e As RoutedEventArgs) Handles BUTTON_EXIT.Click
        ' Leaving through the exit button also commits and saves whatever is typed.
        NORM_UPDATE()
    End Sub

End Class
