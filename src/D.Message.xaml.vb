' Shows a message window and centres it over the application's main window. The Message methods
' only write the subtitle and the two text blocks; none of them shows or closes the window, so a
' caller picks one and then displays the window. When the window loads it calls
' MainModule.MAIN_BUTTONS_DISABLED, and when it closes it calls MainModule.MAIN_BUTTONS_ENABLED,
' so those two calls bracket the window's whole lifetime. Each message pairs a category subtitle
' with an explanation and a short verdict framed by bullets.
Imports System.ComponentModel
Imports System.Windows

Class _Message

#Region " LOADED / CLOSING BEHAVIOUR "
    Private Sub _Message_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded

        ' MAIN_BUTTONS_DISABLED runs here, and its partner MAIN_BUTTONS_ENABLED runs in the
        ' Closing handler, so the pair stays matched however the window ends up closed.
        Call MainModule.MAIN_BUTTONS_DISABLED()

        ' #---------------------------------# "CENTRE PARENT WINDOW"
        Me.Top = Application.Current.MainWindow.Top + ((Application.Current.MainWindow.Height / 2) - (Me.Height / 2))
        Me.Left = Application.Current.MainWindow.Left + ((Application.Current.MainWindow.Width / 2) - (Me.Width / 2))
        ' Opacity is set to 1 only after Top and Left have been assigned.
        Me.Opacity = 1

    End Sub
    ''' <summary>
    ''' Closing is raised both for the close button and for any other way the window is closed, so
    ''' the enabling call is not tied to BUTTON_CLOSE.
    ''' </summary>
    Private Sub _Message_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        Call MainModule.MAIN_BUTTONS_ENABLED()
    End Sub
#End Region

#Region " BUTTON CLICK BEHAVIOUR "
    ''' <summary>
    ''' Closing the window here raises the Closing handler above.
    ''' </summary>
    Private Sub BUTTON_CLOSE_Click(sender As Object, e As RoutedEventArgs) Handles BUTTON_CLOSE.Click
        Call Me.Close()
    End Sub
#End Region

#Region " MESSAGES "
    ''' <summary>
    ''' Every Message method has the same shape: a category subtitle, a fixed sentence in block 1,
    ''' and a verdict in block 2 wrapped as "•  text  •". Each interpolation holds only a literal,
    ''' so the displayed text is exactly that literal.
    ''' </summary>
    Public Sub MessageFilesNone()
        MESSAGE_SUBTITLE.Text = "FILE CHECK"
        MESSAGE_BLOCK_1.Text = $"{"Your selected input folder contains no compatible media files that will work with this program."}"
        MESSAGE_BLOCK_2.Text = $"•  {"I can NOT do anything"}  •"
    End Sub
    Public Sub MessageDragDropNone()
        MESSAGE_SUBTITLE.Text = "FILE CHECK"
        MESSAGE_BLOCK_1.Text = $"{"The files you dropped contain no compatible media files that will work with this program."}"
        MESSAGE_BLOCK_2.Text = $"•  {"I can NOT do anything"}  •"
    End Sub
    Public Sub MessageFilesMaximum()
        MESSAGE_SUBTITLE.Text = "FILE CHECK"
        MESSAGE_BLOCK_1.Text = $"{"You have reached the maximum amount of files you can have loaded per session."}"
        MESSAGE_BLOCK_2.Text = $"•  {"I can NOT load in more files"}  •"
    End Sub
    Public Sub MessageFormatNothing()
        MESSAGE_SUBTITLE.Text = "INPUT CHECK"
        MESSAGE_BLOCK_1.Text = $"{"There is a problem with your selected file. No object information was received when trying to deserialise the JSON."}"
        MESSAGE_BLOCK_2.Text = $"•  {"I can NOT proceed"}  •"
    End Sub
    Public Sub MessageFormatStreams()
        MESSAGE_SUBTITLE.Text = "INPUT CHECK"
        MESSAGE_BLOCK_1.Text = $"{"There is a problem with your selected file. The file reported itself as having no video, audio, or subtitle streams."}"
        MESSAGE_BLOCK_2.Text = $"•  {"I can NOT proceed"}  •"
    End Sub
    Public Sub MessageFormatPrograms()
        MESSAGE_SUBTITLE.Text = "INPUT CHECK"
        MESSAGE_BLOCK_1.Text = $"{"The file you are trying to load reported itself as having multiple programs which are intentionally unsupported."}"
        MESSAGE_BLOCK_2.Text = $"•  {"I can NOT proceed"}  •"
    End Sub
    Public Sub MessageFormatDuration()
        MESSAGE_SUBTITLE.Text = "INPUT CHECK"
        MESSAGE_BLOCK_1.Text = $"{"The file you are trying to load reported itself as having no duration. There is nothing I can do with this file."}"
        MESSAGE_BLOCK_2.Text = $"•  {"I can NOT proceed"}  •"
    End Sub
    Public Sub MessageFormatCodec()
        MESSAGE_SUBTITLE.Text = "INPUT CHECK"
        MESSAGE_BLOCK_1.Text = $"{"The input format name of the media file you are trying to load is currently unsupported."}"
        MESSAGE_BLOCK_2.Text = $"•  {"I can NOT proceed"}  •"
    End Sub
    Public Sub MessageVideoCodec()
        MESSAGE_SUBTITLE.Text = "INPUT CHECK"
        MESSAGE_BLOCK_1.Text = $"{"The video stream codec of the media file you are trying to load is currently unsupported."}"
        MESSAGE_BLOCK_2.Text = $"•  {"I can NOT proceed"}  •"
    End Sub
    ''' <summary>
    ''' These differ from the MessageFormat methods only in the IMPORT CHECK subtitle and the "can
    ''' NOT import" verdict.
    ''' </summary>
    Public Sub MessageImportFormatNothing()
        MESSAGE_SUBTITLE.Text = "IMPORT CHECK"
        MESSAGE_BLOCK_1.Text = $"{"There is a problem. No object information was received when trying to deserialise the JSON."}"
        MESSAGE_BLOCK_2.Text = $"•  {"I can NOT import"}  •"
    End Sub
    Public Sub MessageImportFormatCodec()
        MESSAGE_SUBTITLE.Text = "IMPORT CHECK"
        MESSAGE_BLOCK_1.Text = $"{"A problem has been detected. The format name doesn't match a supported subtitle format."}"
        MESSAGE_BLOCK_2.Text = $"•  {"I can NOT import"}  •"
    End Sub
    Public Sub MessageImportSubtitleCodec()
        MESSAGE_SUBTITLE.Text = "IMPORT CHECK"
        MESSAGE_BLOCK_1.Text = $"{"The format of your imported subtitle you are trying to load is currently unsupported."}"
        MESSAGE_BLOCK_2.Text = $"•  {"I can NOT import"}  •"
    End Sub
    Public Sub MessageWorkerNoJobs()
        MESSAGE_SUBTITLE.Text = "WORKER CHECK"
        MESSAGE_BLOCK_1.Text = $"{"You have no enabled jobs for the workers to start. There is nothing for them to do."}"
        MESSAGE_BLOCK_2.Text = $"•  {"I can NOT start"}  •"
    End Sub
    ''' <summary>
    ''' The caller's text goes into block 1 unchanged. A Nothing argument interpolates as an empty
    ''' string.
    ''' </summary>
    Public Sub MessageWorkerError(ByVal ErrorMessage As String)
        MESSAGE_SUBTITLE.Text = "BACKGROUND WORKER"
        MESSAGE_BLOCK_1.Text = $"{ErrorMessage}"
        MESSAGE_BLOCK_2.Text = $"•  {"Worker: ERROR"}  •"
    End Sub
    Public Sub MessageWorkerNothing()
        MESSAGE_SUBTITLE.Text = "BACKGROUND WORKER"
        MESSAGE_BLOCK_1.Text = $"{"No file information was retrieved from the background worker."}"
        MESSAGE_BLOCK_2.Text = $"•  {"I can NOT proceed"}  •"
    End Sub
    Public Sub MessageWorkerCancelled()
        MESSAGE_SUBTITLE.Text = "BACKGROUND WORKER"
        MESSAGE_BLOCK_1.Text = $"{"You have intentionally issued a cancel command stopping all the workers and jobs from completing their task."}"
        MESSAGE_BLOCK_2.Text = $"•  {"Worker: CANCELLED"}  •"
    End Sub
    Public Sub MessageWorkerCompleted()
        MESSAGE_SUBTITLE.Text = "BACKGROUND WORKER"
        MESSAGE_BLOCK_1.Text = $"{"All enabled jobs and tasks have been processed."}"
        MESSAGE_BLOCK_2.Text = $"•  {"Worker: COMPLETED"}  •"
    End Sub
    Public Sub MessageProgrammingError(ByVal ErrorMessage As String)
        MESSAGE_SUBTITLE.Text = "TRY/CATCH PROCEDURE"
        ' A literal space and a NewLine come between the label and the message. For example, "Bad
        ' index" displays as "Exception message generated: " followed by "Bad index" on the next
        ' line.
        MESSAGE_BLOCK_1.Text = $"{"Exception message generated:"} {System.Environment.NewLine & ErrorMessage}"
        MESSAGE_BLOCK_2.Text = $"•  {"Ouch! Something just opened up a can of whoop-ass!"}  •"
    End Sub
#End Region

End Class
