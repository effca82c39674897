' Holds one audio track's source details and chosen output settings for a job, and draws them as a
' row of labelled buttons. Track_Display paints the whole row from Input and Output. After that,
' each click handler changes Output by stepping a cycle and rewrites the affected labels directly.
' Choosing a codec resets channels, bitrate and filter to that codec's defaults, and choosing
' channels resets bitrate and filter, so later choices depend on earlier ones. The enabled and
' default toggles also reach the owning job through JOB(ID), to recolour a track button and to
' clear the default flag on that job's other audio rows.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports System.Runtime.InteropServices

Public Class _Audio

#Region "POSITION"
    ''' <summary>
    ''' Index into JOB that the click handlers use to reach the owning job's track buttons and audio
    ''' rows, so it must be set before any of them fire.
    ''' </summary>
    Public Property ID As Integer

#End Region

#Region "PROPERTIES"
    ''' <summary>
    ''' Facts about the source track; the click handlers change only Enabled and DispositionDefault.
    ''' Codec and Language must not be Nothing before Track_Display runs, since it calls ToUpper on
    ''' both.
    ''' </summary>
    Public Structure AudioInput
        Dim Enabled As Boolean
        Dim Stream As Integer
        Dim Codec As String
        Dim Frequency As String
        Dim Channels As Integer
        Dim ChannelLayout As String
        ''' <summary>
        ''' When False, the channel choices for AC3 and AAC never leave 2.0.
        ''' </summary>
        Dim MultiChannel As Boolean
        ''' <summary>
        ''' Checked only when the job profile is MP4, to keep COPY out of the codec cycle.
        ''' </summary>
        Dim Mp4Compatible As Boolean
        Dim Bitrate As Integer
        Dim Language As String
        Dim Title As String
        Dim DispositionDefault As Boolean
        Dim DispositionDefaultOriginal As Boolean
    End Structure

    ''' <summary>
    ''' The members depend on each other in the order Codec, Channels, Bitrate, Filter, and the
    ''' Amendment functions reset them in that same order.
    ''' </summary>
    Public Structure AudioOutput
        Dim Codec As UC_PROFILES.CODEC
        Dim Channels As UC_PROFILES.CHANNELS
        Dim Bitrate As UC_PROFILES.BITRATE
        Dim Filter As UC_PROFILES.FILTER
    End Structure

    ''' <summary>
    ''' These are fields, not properties, so statements such as Input.Enabled = ... or
    ''' item.Input.DispositionDefault = ... change the stored structure itself.
    ''' </summary>
    Public Input As AudioInput
    Public Output As AudioOutput

#End Region

#Region "DISPLAY"
    ''' <summary>
    ''' Draws the row from its own Input and Output, with the colours the click handlers use.
    ''' </summary>
    Public Sub Track_Display()
        TRACK_INPUT_CODEC.Text = Input.Codec.ToUpper
        TRACK_INPUT_CHANNELS.Text = $"{Input.Channels} CH"
        TRACK_INPUT_HZ.Text = $"{Input.Frequency} HZ"
        TRACK_INPUT_BITRATE.Text = $"{Input.Bitrate} K"
        TRACK_INPUT_LANGUAGE.Text = Input.Language.ToUpper
        TRACK_CODEC_VALUE.Text = DisplayCodec(Output.Codec)
        TRACK_CHANNELS_VALUE.Text = DisplayChannels(Output.Channels)
        TRACK_BITRATE_VALUE.Text = DisplayBitrate(Output.Bitrate)
        TRACK_FILTER_VALUE.Text = DisplayFilter(Output.Filter)
        TRACK_ENABLED_NOTIFICATION.Fill = If(Input.Enabled, Brushes.Lime, Brushes.OrangeRed)
        TRACK_DEFAULT_NOTIFICATION.Fill = New SolidColorBrush(ColorConverter.ConvertFromString(If(Input.DispositionDefault, "#FF515255", "#FF303135")))
    End Sub
#End Region

#Region "CONTROL CLICKS"
    Private Sub TRACK_ENABLED_Click(sender As Object, e As RoutedEventArgs) Handles TRACK_ENABLED.Click

        'SELECT / DESELECT
        Input.Enabled = Not Input.Enabled

        'UPDATE NOTIFICATION
        Dim IES As Boolean = True
        ' The job's sixteen track buttons in order; Me.Tag picks this row's button, so Tag must
        ' hold an index from 0 to 15 that matches the row.
        Dim TRACK_ENABLED_TRACKS() As Button = {JOB(ID).A01, JOB(ID).A02, JOB(ID).A03, JOB(ID).A04, JOB(ID).A05, JOB(ID).A06, JOB(ID).A07, JOB(ID).A08,
                                      JOB(ID).A09, JOB(ID).A10, JOB(ID).A11, JOB(ID).A12, JOB(ID).A13, JOB(ID).A14, JOB(ID).A15, JOB(ID).A16}

        ' IES is always True, so the first branch runs when the track has just been enabled.
        Select Case Input.Enabled
            Case IES
                Me.TRACK_ENABLED_NOTIFICATION.Fill = Brushes.Lime
                TRACK_ENABLED_TRACKS(Me.Tag).Foreground = Brushes.Lime
            Case Else
                Me.TRACK_ENABLED_NOTIFICATION.Fill = Brushes.OrangeRed
                TRACK_ENABLED_TRACKS(Me.Tag).Foreground = Brushes.OrangeRed
        End Select

    End Sub

    Private Sub TRACK_ENABLED_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs) Handles TRACK_ENABLED.MouseRightButtonDown

        Dim TRUE_STATEMENT As Boolean = True
        Dim FALSE_STATEMENT As Boolean = False

        ' Read before the loop, because the loop also clears this row's flag when the row is in
        ' TrackAudio; without the saved value the toggle below would always set the default.
        Dim [DEFAULT] As Boolean = Input.DispositionDefault

        '1. UNSET DEFAULT FOR ALL
        For Each item In JOB(ID).TrackAudio
            item.Input.DispositionDefault = FALSE_STATEMENT
            item.TRACK_DEFAULT_NOTIFICATION.Fill = New SolidColorBrush(ColorConverter.ConvertFromString("#FF303135"))
        Next

        '2. SET DEFAULT
        Input.DispositionDefault = Not [DEFAULT]

        'UPDATE NOTIFICATION
        Select Case Input.DispositionDefault
            ' Right-clicking the current default leaves the job with no default track, while
            ' right-clicking any other row makes it the only default.
            Case TRUE_STATEMENT
                TRACK_DEFAULT_NOTIFICATION.Fill = New SolidColorBrush(ColorConverter.ConvertFromString("#FF515255"))
            Case Else
                TRACK_DEFAULT_NOTIFICATION.Fill = New SolidColorBrush(ColorConverter.ConvertFromString("#FF303135"))
        End Select

    End Sub

    ''' <summary>
    ''' Each selection function changes Output and may rewrite the other labels itself, so each
    ''' handler sets only its own label.
    ''' </summary>
    Private Sub TRACK_CODEC_Click(sender As Object, e As RoutedEventArgs) Handles TRACK_CODEC.Click
        TRACK_CODEC_VALUE.Text = Selection_Codec()
    End Sub

    Private Sub TRACK_CHANNELS_Click(sender As Object, e As RoutedEventArgs) Handles TRACK_CHANNELS.Click
        TRACK_CHANNELS_VALUE.Text = Selection_Channels()
    End Sub

    Private Sub TRACK_BITRATE_Click(sender As Object, e As RoutedEventArgs) Handles TRACK_BITRATE.Click
        TRACK_BITRATE_VALUE.Text = Selection_Bitrate()
    End Sub

    Private Sub TRACK_FILTER_Click(sender As Object, e As RoutedEventArgs) Handles TRACK_FILTER.Click
        TRACK_FILTER_VALUE.Text = Selection_Filter()
    End Sub

#End Region

#Region "SELECTION / AMENDMENT VALUE"
    Private Function Selection_Codec() As String

        'UPDATE CODEC
        Select Case Output.Codec
            ' The cycle runs AC3, AAC, MP3, COPY, then back to AC3.
            Case UC_PROFILES.CODEC.AC3 : Output.Codec = UC_PROFILES.CODEC.AAC
            Case UC_PROFILES.CODEC.AAC : Output.Codec = UC_PROFILES.CODEC.MP3
            Case UC_PROFILES.CODEC.MP3 : Output.Codec = UC_PROFILES.CODEC.COPY
            Case UC_PROFILES.CODEC.COPY : Output.Codec = UC_PROFILES.CODEC.AC3
        End Select

        ' COPY is skipped on an MP4 job when the source is not MP4 compatible; for example,
        ' stepping from MP3 on such a job lands on AC3 instead of COPY.
        If Output.Codec = UC_PROFILES.CODEC.COPY And JOB(ID).Profile = UC_PROFILES.PROFILE.MP4 Then
            If Input.Mp4Compatible = False Then Output.Codec = UC_PROFILES.CODEC.AC3
        End If

        ' Order matters because Amendment_Bitrate reads the channels set just before it. On a
        ' multichannel source, AC3 gives 5.1 at K448, and AAC gives 2.0 at K128, each with no
        ' filter.
        TRACK_CHANNELS_VALUE.Text = Amendment_Channels()
        TRACK_BITRATE_VALUE.Text = Amendment_Bitrate()
        TRACK_FILTER_VALUE.Text = Amendment_Filter()

        Return DisplayCodec(Output.Codec)

    End Function

    Private Function Selection_Channels() As String

        'UPDATE CHANNELS
        Select Case Output.Codec
            ' AC3 and AAC toggle between 5.1 and 2.0.
            Case UC_PROFILES.CODEC.AC3
                Select Case Output.Channels
                    Case UC_PROFILES.CHANNELS.CH51 : Output.Channels = UC_PROFILES.CHANNELS.CH20
                    Case UC_PROFILES.CHANNELS.CH20 : Output.Channels = UC_PROFILES.CHANNELS.CH51
                End Select
            Case UC_PROFILES.CODEC.AAC
                Select Case Output.Channels
                    Case UC_PROFILES.CHANNELS.CH51 : Output.Channels = UC_PROFILES.CHANNELS.CH20
                    Case UC_PROFILES.CHANNELS.CH20 : Output.Channels = UC_PROFILES.CHANNELS.CH51
                End Select
            ' MP3 and COPY return at once, without changing Output.Channels or resetting bitrate
            ' and filter.
            Case UC_PROFILES.CODEC.MP3 : Return "2.0"
            Case UC_PROFILES.CODEC.COPY : Return "-"
        End Select

        ' A source that is not multichannel is pulled back to 2.0. On a stereo source the toggle
        ' therefore stays at 2.0, but it still resets bitrate and filter below.
        If Input.MultiChannel = False And Output.Channels = UC_PROFILES.CHANNELS.CH51 Then Output.Channels = UC_PROFILES.CHANNELS.CH20
        ' The old bitrate may not belong to the new channel count's cycle, so the default is
        ' restored; for example, AAC going from 2.0 to 5.1 moves the bitrate to K320.
        TRACK_BITRATE_VALUE.Text = Amendment_Bitrate()
        TRACK_FILTER_VALUE.Text = Amendment_Filter()

        Return DisplayChannels(Output.Channels)

    End Function

    Private Function Selection_Bitrate() As String

        'UPDATE BITRATE
        Select Case Output.Codec
            ' Each list steps down and wraps to its highest value, and a bitrate not in the
            ' current list is left as it is. AC3 5.1 steps from its default K448 to K384, then
            ' K640, then back to K448.
            Case UC_PROFILES.CODEC.AC3
                Select Case Output.Channels
                    Case UC_PROFILES.CHANNELS.CH51
                        Select Case Output.Bitrate
                            Case UC_PROFILES.BITRATE.K640 : Output.Bitrate = UC_PROFILES.BITRATE.K448
                            Case UC_PROFILES.BITRATE.K448 : Output.Bitrate = UC_PROFILES.BITRATE.K384
                            Case UC_PROFILES.BITRATE.K384 : Output.Bitrate = UC_PROFILES.BITRATE.K640
                        End Select
                    Case UC_PROFILES.CHANNELS.CH20
                        Select Case Output.Bitrate
                            Case UC_PROFILES.BITRATE.K256 : Output.Bitrate = UC_PROFILES.BITRATE.K224
                            Case UC_PROFILES.BITRATE.K224 : Output.Bitrate = UC_PROFILES.BITRATE.K192
                            Case UC_PROFILES.BITRATE.K192 : Output.Bitrate = UC_PROFILES.BITRATE.K256
                        End Select
                End Select
            ' AAC 2.0 steps from its default K128 to K096, K192, K160, then back to K128.
            Case UC_PROFILES.CODEC.AAC
                Select Case Output.Channels
                    Case UC_PROFILES.CHANNELS.CH51
                        Select Case Output.Bitrate
                            Case UC_PROFILES.BITRATE.K384 : Output.Bitrate = UC_PROFILES.BITRATE.K320
                            Case UC_PROFILES.BITRATE.K320 : Output.Bitrate = UC_PROFILES.BITRATE.K256
                            Case UC_PROFILES.BITRATE.K256 : Output.Bitrate = UC_PROFILES.BITRATE.K224
                            Case UC_PROFILES.BITRATE.K224 : Output.Bitrate = UC_PROFILES.BITRATE.K384
                        End Select
                    Case UC_PROFILES.CHANNELS.CH20
                        Select Case Output.Bitrate
                            Case UC_PROFILES.BITRATE.K192 : Output.Bitrate = UC_PROFILES.BITRATE.K160
                            Case UC_PROFILES.BITRATE.K160 : Output.Bitrate = UC_PROFILES.BITRATE.K128
                            Case UC_PROFILES.BITRATE.K128 : Output.Bitrate = UC_PROFILES.BITRATE.K096
                            Case UC_PROFILES.BITRATE.K096 : Output.Bitrate = UC_PROFILES.BITRATE.K192
                        End Select
                End Select
            ' MP3 ignores channels, and its default K160 steps to K128, then K192.
            Case UC_PROFILES.CODEC.MP3
                Select Case Output.Bitrate
                    Case UC_PROFILES.BITRATE.K192 : Output.Bitrate = UC_PROFILES.BITRATE.K160
                    Case UC_PROFILES.BITRATE.K160 : Output.Bitrate = UC_PROFILES.BITRATE.K128
                    Case UC_PROFILES.BITRATE.K128 : Output.Bitrate = UC_PROFILES.BITRATE.K192
                End Select
            ' COPY shows "-" and keeps the bitrate Amendment_Bitrate set.
            Case UC_PROFILES.CODEC.COPY : Return "-"
        End Select

        Return DisplayBitrate(Output.Bitrate)

    End Function

    Private Function Selection_Filter() As String

        'UPDATE FILTER
        Select Case Output.Codec
            ' AC3, and AAC at 5.1, have no filter choice, so the click only reasserts NONE.
            Case UC_PROFILES.CODEC.AC3 : Output.Filter = UC_PROFILES.FILTER.NONE
            Case UC_PROFILES.CODEC.AAC
                Select Case Output.Channels
                    Case UC_PROFILES.CHANNELS.CH51 : Output.Filter = UC_PROFILES.FILTER.NONE
                    Case UC_PROFILES.CHANNELS.CH20
                        ' AAC 2.0 and MP3 cycle through NONE, NORMALISE and DAN, then back to
                        ' NONE.
                        Select Case Output.Filter
                            Case UC_PROFILES.FILTER.NONE : Output.Filter = UC_PROFILES.FILTER.NORMALISE
                            Case UC_PROFILES.FILTER.NORMALISE : Output.Filter = UC_PROFILES.FILTER.DAN
                            Case UC_PROFILES.FILTER.DAN : Output.Filter = UC_PROFILES.FILTER.NONE
                        End Select
                End Select
            Case UC_PROFILES.CODEC.MP3
                Select Case Output.Filter
                    Case UC_PROFILES.FILTER.NONE : Output.Filter = UC_PROFILES.FILTER.NORMALISE
                    Case UC_PROFILES.FILTER.NORMALISE : Output.Filter = UC_PROFILES.FILTER.DAN
                    Case UC_PROFILES.FILTER.DAN : Output.Filter = UC_PROFILES.FILTER.NONE
                End Select
            ' COPY leaves Filter as Amendment_Filter set it.
            Case UC_PROFILES.CODEC.COPY : Return "-"
        End Select

        Return DisplayFilter(Output.Filter)

    End Function

    ''' <summary>
    ''' Sets the codec's starting channels. AC3 gets 5.1 for a multichannel source and 2.0
    ''' otherwise, AAC and MP3 always start at 2.0, and COPY gets the COPY value.
    ''' </summary>
    Private Function Amendment_Channels() As String

        'AMEND CHANNELS
        Select Case Output.Codec
            Case UC_PROFILES.CODEC.AC3
                Output.Channels = UC_PROFILES.CHANNELS.CH51
                If Input.MultiChannel = False Then Output.Channels = UC_PROFILES.CHANNELS.CH20
            Case UC_PROFILES.CODEC.AAC : Output.Channels = UC_PROFILES.CHANNELS.CH20
            Case UC_PROFILES.CODEC.MP3 : Output.Channels = UC_PROFILES.CHANNELS.CH20
            Case UC_PROFILES.CODEC.COPY : Output.Channels = UC_PROFILES.CHANNELS.COPY
        End Select

        Return DisplayChannels(Output.Channels)

    End Function

    ''' <summary>
    ''' Picks the default bitrate for the codec and the channels already set, which is why it runs
    ''' after Amendment_Channels. Each default is a member of the matching cycle in
    ''' Selection_Bitrate, so the first bitrate click always moves.
    ''' </summary>
    Private Function Amendment_Bitrate() As String

        'AMEND BITRATE
        Select Case Output.Codec
            Case UC_PROFILES.CODEC.AC3
                Select Case Output.Channels
                    Case UC_PROFILES.CHANNELS.CH51 : Output.Bitrate = UC_PROFILES.BITRATE.K448
                    Case UC_PROFILES.CHANNELS.CH20 : Output.Bitrate = UC_PROFILES.BITRATE.K224
                End Select
            Case UC_PROFILES.CODEC.AAC
                Select Case Output.Channels
                    Case UC_PROFILES.CHANNELS.CH51 : Output.Bitrate = UC_PROFILES.BITRATE.K320
                    Case UC_PROFILES.CHANNELS.CH20 : Output.Bitrate = UC_PROFILES.BITRATE.K128
                End Select
            Case UC_PROFILES.CODEC.MP3
                Output.Bitrate = UC_PROFILES.BITRATE.K160
            Case UC_PROFILES.CODEC.COPY
                Output.Bitrate = UC_PROFILES.BITRATE.COPY
        End Select

        Return DisplayBitrate(Output.Bitrate)

    End Function

    ''' <summary>
    ''' Every encoding codec starts with no filter, and COPY gets the COPY value.
    ''' </summary>
    Private Function Amendment_Filter() As String

        'UPDATE FILTER
        Select Case Output.Codec
            Case UC_PROFILES.CODEC.AC3 : Output.Filter = UC_PROFILES.FILTER.NONE
            Case UC_PROFILES.CODEC.AAC : Output.Filter = UC_PROFILES.FILTER.NONE
            Case UC_PROFILES.CODEC.MP3 : Output.Filter = UC_PROFILES.FILTER.NONE
            Case UC_PROFILES.CODEC.COPY : Output.Filter = UC_PROFILES.FILTER.COPY
        End Select

        Return DisplayFilter(Output.Filter)

    End Function

#End Region

End Class
