' Edits one numeric audio-filter setting in a small dialog, and FilterSelection picks which
' setting. FiltersInitialise fills the title, label and text box from the matching UCS setting.
' The KeyDown handler admits only the keys that setting's range needs and commits on Enter.
' FiltersUpdate, reached from Enter or the exit button, parses the text, clamps it, writes it to
' UCS, to the matching UCS display field and to My.Settings, then saves and closes.
' FilterSelection must be set before FiltersInitialise or either handler runs, because all of them
' branch on it.
Imports System.Windows.Media.Animation
Imports System.Windows
Imports System.Windows.Input

Partial Public Class _Filters
    ''' <summary>
    ''' Values for FilterSelection; FiltersInitialise and FiltersUpdate branch on F, G, P, M, R, S,
    ''' I, LRA and TP.
    ''' </summary>
    Enum _Selection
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

    Public Property FilterSelection As _Selection

    Private Sub _Filters_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        ' The main window's buttons stay disabled while this dialog is open; FiltersUpdate turns
        ' them back on before closing.
        Call MAIN_BUTTONS_DISABLED()
        ' Centres the dialog over the main window. For example, a main window with Top 100 and
        ' Height 600 and a dialog of Height 200 gives 100 + 300 - 100 = 300; Left is worked out
        ' the same way from the widths.
        Me.Top = Application.Current.MainWindow.Top + Application.Current.MainWindow.Height / 2 - Me.Height / 2
        Me.Left = Application.Current.MainWindow.Left + Application.Current.MainWindow.Width / 2 - Me.Width / 2
        ' Opacity is set to 1 once the dialog is positioned; FiltersUpdate sets it back to 0 just
        ' before Close.
        Me.Opacity = 1
        ' Focusing the box and selecting all of its text means the first keystroke replaces the
        ' old value instead of appending to it.
        NORM_VALUE.Focus()
        NORM_VALUE.Select(0, NORM_VALUE.Text.Length)
    End Sub

    Private Sub BUTTON_EXIT_Click(sender As Object, e As RoutedEventArgs) Handles BUTTON_EXIT.Click
        ' Closing through this button still commits whatever is typed, because FiltersUpdate
        ' parses, saves and closes exactly as Enter does.
        Call MAIN_BUTTONS_ENABLED()
        Call FiltersUpdate()
    End Sub

    Public Sub FiltersInitialise()
        Select Case FilterSelection
            Case _Selection._F
                NORM_TITLE.Content = "Dynamic Audio Normalizer"
                NORM_TEXT.Text = "F"
                ' Each format matches the one FiltersUpdate later writes to the UCS display field:
                ' no decimals for F and G, two for P, one for the rest.
                NORM_VALUE.Text = String.Format("{0:0}", UCS.Settings_DAN_F)
            Case _Selection._G
                NORM_TITLE.Content = "Dynamic Audio Normalizer"
                NORM_TEXT.Text = "G"
                NORM_VALUE.Text = String.Format("{0:0}", UCS.Settings_DAN_G)
            Case _Selection._P
                NORM_TITLE.Content = "Dynamic Audio Normalizer"
                NORM_TEXT.Text = "P"
                NORM_VALUE.Text = String.Format("{0:0.00}", UCS.Settings_DAN_P)
            Case _Selection._M
                NORM_TITLE.Content = "Dynamic Audio Normalizer"
                NORM_TEXT.Text = "M"
                NORM_VALUE.Text = String.Format("{0:0.0}", UCS.Settings_DAN_M)
            Case _Selection._R
                NORM_TITLE.Content = "Dynamic Audio Normalizer"
                NORM_TEXT.Text = "R"
                NORM_VALUE.Text = String.Format("{0:0.0}", UCS.Settings_DAN_R)
            Case _Selection._S
                NORM_TITLE.Content = "Dynamic Audio Normalizer"
                NORM_TEXT.Text = "S"
                NORM_VALUE.Text = String.Format("{0:0.0}", UCS.Settings_DAN_S)

            Case _Selection._I
                NORM_TITLE.Content = "EBU R128 loudness normalization"
                NORM_TEXT.Text = "I"
                NORM_VALUE.Text = String.Format("{0:0.0}", UCS.Settings_NORM_I)
            Case _Selection._LRA
                NORM_TITLE.Content = "EBU R128 loudness normalization"
                NORM_TEXT.Text = "LRA"
                NORM_VALUE.Text = String.Format("{0:0.0}", UCS.Settings_NORM_LRA)
            Case _Selection._TP
                NORM_TITLE.Content = "EBU R128 loudness normalization"
                NORM_TEXT.Text = "TP"
                NORM_VALUE.Text = String.Format("{0:0.0}", UCS.Settings_NORM_TP)
        End Select
        Dim HEADER_TEXT As String
        ' The title is set in mixed case above and upper-cased here, so "EBU R128 loudness
        ' normalization" is shown as "EBU R128 LOUDNESS NORMALIZATION".
        HEADER_TEXT = NORM_TITLE.Content.ToString()
        NORM_TITLE.Content = HEADER_TEXT.ToUpper
    End Sub

    Private Sub NORM_VALUE_KeyDown(sender As Object, e As KeyEventArgs) Handles NORM_VALUE.KeyDown
        ' Enter commits at once and exits before the key filter, so Enter itself is never marked
        ' as handled.
        If e.Key = Key.Enter Then
            Call FiltersUpdate()
            Exit Sub
        End If

        Select Case FilterSelection
            Case _Selection._F, _Selection._G
                ' Only keystrokes are filtered, so text such as "1.2.3" can still reach
                ' FiltersUpdate and fail to parse there.
                e.Handled = Not ((e.Key >= 34 And e.Key <= 43) Or (e.Key >= 74 And e.Key <= 83))
            Case _Selection._P, _Selection._M, _Selection._R, _Selection._S, _Selection._LRA
                e.Handled = Not ((e.Key >= 34 And e.Key <= 43) Or (e.Key >= 74 And e.Key <= 83) Or e.Key = Key.OemPeriod)
            Case _Selection._I, _Selection._TP
                e.Handled = Not ((e.Key >= 34 And e.Key <= 43) Or (e.Key >= 74 And e.Key <= 83) Or e.Key = Key.OemPeriod Or e.Key = Key.OemMinus)
        End Select
    End Sub

    Private Sub FiltersUpdate()
        Select Case FilterSelection
            Case _Selection._F
                ' If parsing fails, TryParse writes 0 into the setting, so the saved value is put
                ' back. The window is hidden, but the save and close below still run.
                If Not Integer.TryParse(NORM_VALUE.Text, UCS.Settings_DAN_F) Then
                    Me.Hide()
                    UCS.Settings_DAN_F = My.Settings.DAN_F
                End If
                ' Clamps F to between 10 and 8000; for example, 5 becomes 10 and 9000 becomes
                ' 8000.
                UCS.Settings_DAN_F = CheckLimitsInteger(UCS.Settings_DAN_F, 10, 8000)
                ' The clamped value is written back to the UCS display field, so what the main
                ' window shows matches what gets saved.
                UCS.DAN_F_VALUE.Text = $"{UCS.Settings_DAN_F}"
                My.Settings.DAN_F = UCS.Settings_DAN_F
            Case _Selection._G
                If Not Integer.TryParse(NORM_VALUE.Text, UCS.Settings_DAN_G) Then
                    Me.Hide()
                    UCS.Settings_DAN_G = My.Settings.DAN_G
                End If
                ' G is forced odd before clamping: 10 becomes 9, 2 becomes 1 and is then raised to
                ' 3, and 302 becomes 301. Because both limits are odd, the final value is always
                ' odd.
                If UCS.Settings_DAN_G Mod 2 = 0 Then
                    UCS.Settings_DAN_G -= 1
                End If
                UCS.Settings_DAN_G = CheckLimitsInteger(UCS.Settings_DAN_G, 3, 301)
                UCS.DAN_G_VALUE.Text = $"{UCS.Settings_DAN_G}"
                My.Settings.DAN_G = UCS.Settings_DAN_G
            Case _Selection._P
                If Not Double.TryParse(NORM_VALUE.Text, UCS.Settings_DAN_P) Then
                    Me.Hide()
                    UCS.Settings_DAN_P = My.Settings.DAN_P
                End If
                ' P is kept between 0.1 and 1.0 and shown with two decimals; for example, 1.5
                ' becomes 1.00.
                UCS.Settings_DAN_P = CheckLimitsDouble(UCS.Settings_DAN_P, 0.1, 1.0)
                UCS.DAN_P_VALUE.Text = $"{UCS.Settings_DAN_P:0.00}"
                My.Settings.DAN_P = UCS.Settings_DAN_P
            Case _Selection._M
                If Not Double.TryParse(NORM_VALUE.Text, UCS.Settings_DAN_M) Then
                    Me.Hide()
                    UCS.Settings_DAN_M = My.Settings.DAN_M
                End If
                ' M, R and S are clamped to 1 to 100, 0 to 1 and 0 to 30 respectively, each shown
                ' with one decimal.
                UCS.Settings_DAN_M = CheckLimitsDouble(UCS.Settings_DAN_M, 1, 100.0)
                UCS.DAN_M_VALUE.Text = $"{UCS.Settings_DAN_M:0.0}"
                My.Settings.DAN_M = UCS.Settings_DAN_M
            Case _Selection._R
                If Not Double.TryParse(NORM_VALUE.Text, UCS.Settings_DAN_R) Then
                    Me.Hide()
                    UCS.Settings_DAN_R = My.Settings.DAN_R
                End If
                UCS.Settings_DAN_R = CheckLimitsDouble(UCS.Settings_DAN_R, 0.0, 1.0)
                UCS.DAN_R_VALUE.Text = $"{UCS.Settings_DAN_R:0.0}"
                My.Settings.DAN_R = UCS.Settings_DAN_R
            Case _Selection._S
                If Not Double.TryParse(NORM_VALUE.Text, UCS.Settings_DAN_S) Then
                    Me.Hide()
                    UCS.Settings_DAN_S = My.Settings.DAN_S
                End If
                UCS.Settings_DAN_S = CheckLimitsDouble(UCS.Settings_DAN_S, 0.0, 30.0)
                UCS.DAN_S_VALUE.Text = $"{UCS.Settings_DAN_S:0.0}"
                My.Settings.DAN_S = UCS.Settings_DAN_S
            Case _Selection._I
                If Not Double.TryParse(NORM_VALUE.Text, UCS.Settings_NORM_I) Then
                    Me.Hide()
                    UCS.Settings_NORM_I = My.Settings.NORM_I
                End If
                UCS.Settings_NORM_I = CheckLimitsDouble(UCS.Settings_NORM_I, -70.0, -5.0)
                UCS.NORM_I_VALUE.Text = $"{UCS.Settings_NORM_I:0.0}"
                My.Settings.NORM_I = UCS.Settings_NORM_I
            Case _Selection._LRA
                If Not Double.TryParse(NORM_VALUE.Text, UCS.Settings_NORM_LRA) Then
                    Me.Hide()
                    UCS.Settings_NORM_LRA = My.Settings.NORM_LRA
                End If
                UCS.Settings_NORM_LRA = CheckLimitsDouble(UCS.Settings_NORM_LRA, 1, 20.0)
                UCS.NORM_LRA_VALUE.Text = $"{UCS.Settings_NORM_LRA:0.0}"
                My.Settings.NORM_LRA = UCS.Settings_NORM_LRA
            Case _Selection._TP
                If Not Double.TryParse(NORM_VALUE.Text, UCS.Settings_NORM_TP) Then
                    Me.Hide()
                    UCS.Settings_NORM_TP = My.Settings.NORM_TP
                End If
                ' TP is kept between -9 and 0; any positive entry ends up as 0.0.
                UCS.Settings_NORM_TP = CheckLimitsDouble(UCS.Settings_NORM_TP, -9.0, 0.0)
                UCS.NORM_TP_VALUE.Text = $"{UCS.Settings_NORM_TP:0.0}"
                My.Settings.NORM_TP = UCS.Settings_NORM_TP
        End Select

        ' A single Save after the Select writes whichever setting was changed to persistent
        ' storage.
        My.Settings.Save()
        Call MAIN_BUTTONS_ENABLED()
        ' Opacity drops to 0 before Close, matching the 1 that was set on load.
        Me.Opacity = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns Min when Value is below it, Max when Value is above it, and Value otherwise. The
    ''' below-Min test runs first, so Min wins whenever the two limits overlap.
    ''' </summary>
    Private Function CheckLimitsInteger(Value As Integer, Min As Integer, Max As Integer) As Integer
        If Value < Min Then
            Return Min
        ElseIf Value > Max Then
            Return Max
        Else
            Return Value
        End If
    End Function

    ''' <summary>
    ''' Works the same way as CheckLimitsInteger for doubles. A NaN fails both comparisons and is
    ''' returned unchanged.
    ''' </summary>
    Private Function CheckLimitsDouble(Value As Double, Min As Double, Max As Double) As Double
        If Value < Min Then
            Return Min
        ElseIf Value > Max Then
            Return Max
        Else
            Return Value
        End If
    End Function
End Class
