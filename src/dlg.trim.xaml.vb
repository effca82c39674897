' Dialog whose exit button only hides the window. It holds a Selection of its own NORM enum, which
' repeats the member names of the enum in DLG_NORM but is a separate type.
Imports System.Windows

Public Class DLG_TRIM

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
    Public Property Selection() As NORM
        Get
            Return _Selection
        End Get
        Set(ByVal value As NORM)
            _Selection = value
        End Set
    End Property

    'EXIT
    Private Sub BUTTON_EXIT_Click(sender As Object, e As RoutedEventArgs) Handles BUTTON_EXIT.Click
        Me.Hide()
    End Sub

End Class
