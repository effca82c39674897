' Fills a notification window with a title and a two-line message picked by a message-type value,
' and recolours its border and exit button to mark the kind of message. Callers set Message_Type
' first, and for TRY_CATCH_ERROR also the error title and body, then call
' NOTIFY_INITIALISE_MESSAGE. That method reads those properties once and writes the text into
' DIALOG_TITLE and DIALOG_TEXT_BODY. It also restores and activates the application's main window.
' The exit button hides the window rather than closing it, so the same instance can be set up and
' shown again.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media

' **
' ** This class aids in the display of warning messages presented to the user.
' **

Partial Public Class DLG_NOTIFY : Inherits Window
    ' ** MEMBER: ENUM
    Public Enum MT
        ''' <summary>
        ''' The first member has the value 0, which is also the default of an unassigned MT field,
        ''' so a dialog whose Message_Type was never set shows the maximum-files message.
        ''' </summary>
        INPUT_MAXIMUM_FILES
        INPUT_NO_FILES_IN_FOLDER
        INPUT_NO_FILES_IN_DND
        INPUT_FORMAT_NOTHING
        INPUT_FORMAT_NO_STREAMS
        INPUT_FORMAT_MULTI_PROGRAM
        INPUT_FORMAT_UNSUPPORTED
        INPUT_STREAM_NOT_VIDEO
        IMPORT_SUBTITLE_UNSUPPORTED
        WORKER_NO_START
        WORKER_ERROR
        WORKER_EMPTY
        WORKER_CANCEL
        WORKER_COMPLETED
        ''' <summary>
        ''' This is the only type whose title and body come from the caller through
        ''' Message_Error_Title and Message_Error_Body instead of fixed text.
        ''' </summary>
        TRY_CATCH_ERROR
    End Enum

    ' ** MEMBER: VARIABLES
    Private _Message_Type As MT
    ''' <summary>
    ''' Only the TRY_CATCH_ERROR branch reads this field and the one below; they stay Nothing unless
    ''' the caller assigns them.
    ''' </summary>
    Private _Message_Error_Title As String
    Private _Message_Error_Body As String

    ' ** MEMBER: PROPERTY POPULATION
    'Set the message that will be displayed.
    Public Property Message_Type() As MT
        Get
            Return _Message_Type
        End Get
        Set(ByVal value As MT)
            ' Assigning a type does not refresh what is on screen; NOTIFY_INITIALISE_MESSAGE must
            ' run afterwards for the new text and colours to appear.
            _Message_Type = value
        End Set
    End Property

    'For the TRY-CATCH method only.
    Public Property Message_Error_Title() As String
        Get
            Return _Message_Error_Title
        End Get
        Set(ByVal value As String)
            _Message_Error_Title = value
        End Set
    End Property
    Public Property Message_Error_Body() As String
        Get
            Return _Message_Error_Body
        End Get
        Set(ByVal value As String)
            _Message_Error_Body = value
        End Set
    End Property

    ' ** MEMBER: METHOD
    Public Sub NOTIFY_INITIALISE_MESSAGE()
        'Front and center for the user.
        Dim THIS_WINDOW As MainWindow = Application.Current.MainWindow
        ' Normal undoes both minimised and maximised states, and Activate then brings the main
        ' window to the foreground. The assignment above converts MainWindow implicitly, so it
        ' throws InvalidCastException if the application's main window is of another type.
        THIS_WINDOW.WindowState = WindowState.Normal
        THIS_WINDOW.Activate()
        ' The steel blue border is reset on every call so that a green or red border from an
        ' earlier message on the same instance does not carry over to a plain warning.
        Me.BorderBrush = Brushes.SteelBlue
        BUTTON_EXIT.BorderBrush = Brushes.SteelBlue
        'Choose the message.
        Select Case Message_Type
            Case MT.INPUT_MAXIMUM_FILES
                DIALOG_TITLE.Content = "INPUT  MAXIMUM  FILES"
                ' Each fixed message uses the same pattern, joining two sentences with
                ' Environment.NewLine so they show on separate lines. Here JOB_MAXIMUM is
                ' concatenated into the first sentence, so a limit of 50 reads "Maximum amount of
                ' files in job list (50) reached.".
                DIALOG_TEXT_BODY.Text = String.Format("{0}" & Environment.NewLine & "{1}", "Maximum amount of files in job list (" & JOB_MAXIMUM & ") reached.", "Please start your current jobs before loading more.")
            Case MT.INPUT_NO_FILES_IN_FOLDER
                DIALOG_TITLE.Content = "INPUT  NO  FILES  IN  FOLDER"
                DIALOG_TEXT_BODY.Text = String.Format("{0}" & Environment.NewLine & "{1}", "Your input folder contains no compatible files.", "Please choose a different folder and try again.")
            Case MT.INPUT_NO_FILES_IN_DND
                DIALOG_TITLE.Content = "INPUT  NO  FILES  IN  DND"
                DIALOG_TEXT_BODY.Text = String.Format("{0}" & Environment.NewLine & "{1}", "The files you dropped are not compatible files.", "Please choose some different files and try again.")
            Case MT.INPUT_FORMAT_NOTHING
                DIALOG_TITLE.Content = "INPUT  FORMAT  NOTHING"
                DIALOG_TEXT_BODY.Text = String.Format("{0}" & Environment.NewLine & "{1}", "No format information given. This is not a video file.", "Please try again with a different file.")
            Case MT.INPUT_FORMAT_NO_STREAMS
                DIALOG_TITLE.Content = "INPUT  FORMAT  NO  STREAMS"
                DIALOG_TEXT_BODY.Text = String.Format("{0}" & Environment.NewLine & "{1}", "No stream information given. There is nothing I can do.", "Please try again with a different file.")
            Case MT.INPUT_FORMAT_MULTI_PROGRAM
                DIALOG_TITLE.Content = "INPUT  FORMAT  MULTI  PROGRAM"
                DIALOG_TEXT_BODY.Text = String.Format("{0}" & Environment.NewLine & "{1}", "Transport streams are intentionally not supported.", "Please try again with a different file.")
            Case MT.INPUT_FORMAT_UNSUPPORTED
                DIALOG_TITLE.Content = "INPUT  FORMAT  UNSUPPORTED"
                DIALOG_TEXT_BODY.Text = String.Format("{0}" & Environment.NewLine & "{1}", "This file does not match one of the supported formats.", "Please try again with a different file.")
            Case MT.INPUT_STREAM_NOT_VIDEO
                DIALOG_TITLE.Content = "INPUT  STREAM  NOT  VIDEO"
                DIALOG_TEXT_BODY.Text = String.Format("{0}" & Environment.NewLine & "{1}", "This program must have a valid video stream to function.", "Please try again with a different file.")
            Case MT.IMPORT_SUBTITLE_UNSUPPORTED
                DIALOG_TITLE.Content = "IMPORT  SUBTITLE  UNSUPPORTED"
                DIALOG_TEXT_BODY.Text = String.Format("{0}" & Environment.NewLine & "{1}", "Only imported text subtitles are currently supported.", "Please try again with a different subtitle.")
            Case MT.WORKER_NO_START
                DIALOG_TITLE.Content = "WORKER  NO  START"
                DIALOG_TEXT_BODY.Text = String.Format("{0}" & Environment.NewLine & "{1}", "The workers can't start without any enabled jobs.", "Add a file, folder, or drag and drop, and try again.")
            Case MT.WORKER_ERROR
                DIALOG_TITLE.Content = "WORKER  ERROR"
                DIALOG_TEXT_BODY.Text = String.Format("{0}" & Environment.NewLine & "{1}", "Something 'Opened up an can of Whoop-Ass!' on the worker.", "Please report this error to the BOX4 author.")
            Case MT.WORKER_EMPTY
                DIALOG_TITLE.Content = "WORKER  EMPTY"
                DIALOG_TEXT_BODY.Text = String.Format("{0}" & Environment.NewLine & "{1}", "Ouch! No information given! I have nothing to process!", "Please try again with a different file.")
            Case MT.WORKER_CANCEL
                DIALOG_TITLE.Content = "WORKER  CANCEL"
                DIALOG_TEXT_BODY.Text = String.Format("{0}" & Environment.NewLine & "{1}", "You have intentionally stopped all the workers and jobs.", "BOX4 will clear and await further files to process.")
            Case MT.WORKER_COMPLETED
                ' This overrides the steel blue set at the top of the method, so success is the
                ' only case shown in green.
                Me.BorderBrush = Brushes.MediumSeaGreen
                BUTTON_EXIT.BorderBrush = Brushes.MediumSeaGreen
                DIALOG_TITLE.Content = "WORKER  COMPLETED"
                DIALOG_TEXT_BODY.Text = String.Format("{0}" & Environment.NewLine & "{1}", "All your enabled jobs have been processed successfully.", "BOX4 will await further files to process.")
            Case MT.TRY_CATCH_ERROR
                ' Red marks a caller-supplied exception message, which sets it apart from both the
                ' blue warnings and the green completion.
                Me.BorderBrush = Brushes.Red
                BUTTON_EXIT.BorderBrush = Brushes.Red
                ' The caller's strings are shown verbatim, with no second line added, so any line
                ' breaks must already be in Message_Error_Body.
                DIALOG_TITLE.Content = Message_Error_Title
                DIALOG_TEXT_BODY.Text = Message_Error_Body
        End Select
    End Sub

    ' ** MEMBER: EVENT
    Private Sub BUTTON_EXIT_Click(sender As Object, e As RoutedEventArgs) Handles BUTTON_EXIT.Click
        'Close this overlay window.
        Me.Hide()
    End Sub
End Class
