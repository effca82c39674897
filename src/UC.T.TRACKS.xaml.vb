' An inline title editor for the job at JOB(Job_ID): clicking the title reveals a prefilled text
' box, Enter commits the text, and exit detaches the control from the main window while restoring
' the job list.
Imports System.Windows

Public Class UC_T_TRACKS

#Region "PROPERTIES"
    ''' <summary>
    ''' Must be set before any click, since every handler indexes JOB with it.
    ''' </summary>
    Public Property Job_ID As Integer
#End Region


    Private Sub FILE_TITLE_Click(sender As Object, e As RoutedEventArgs) Handles FILE_TITLE.Click
        Me.FILE_TITLE_VALUE.Text = JOB(Me.Job_ID).InputFormat.Title
        Me.FILE_TITLE_VALUE.Visibility = System.Windows.Visibility.Visible
        Me.FILE_TITLE_VALUE.Focus()
        ' Selecting all existing text means the first keystroke replaces the whole title.
        Me.FILE_TITLE_VALUE.Select(0, Me.FILE_TITLE_VALUE.Text.Length)
    End Sub

    Private Sub FILE_TITLE_VALUE_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles FILE_TITLE_VALUE.KeyDown
        ' Only Enter commits; other keys leave the stored title unchanged and the box open.
        If e.Key = Input.Key.Enter Then
            JOB(Me.Job_ID).InputFormat.Title = Me.FILE_TITLE_VALUE.Text
            ' Only the label is uppercased; the stored title keeps the typed case.
            Me.FILE_TITLE.Content = JOB(Me.Job_ID).InputFormat.Title.ToUpper
            Me.FILE_TITLE_VALUE.Visibility = System.Windows.Visibility.Hidden
        End If
    End Sub

    Private Sub BUTTON_EXIT_Click(sender As Object, e As RoutedEventArgs) Handles BUTTON_EXIT.Click
        CType(System.Windows.Application.Current.MainWindow, MainWindow).LISTBOX_JOBS.Visibility = System.Windows.Visibility.Visible
        CType(System.Windows.Application.Current.MainWindow, MainWindow).BODY.Children.Remove(Me)

        ' Hides any uncommitted edit box so it is not still visible if this control is shown
        ' again.
        Me.FILE_TITLE_VALUE.Visibility = System.Windows.Visibility.Hidden
    End Sub

End Class
