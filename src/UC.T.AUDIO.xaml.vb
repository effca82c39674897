' Code-behind for one audio-track row of a job. Each instance reads and writes the input and
' output audio settings of the track whose zero-based index is held in Tag, inside the job picked
' by Job_ID. Clicks on the codec, channels, bitrate and filter buttons move the stored output
' setting to the next value in a fixed cycle, and the result is shown as text from the UCP display
' functions. Changing the codec resets channels, bitrate and filter to that codec's defaults
' through the AMENDMENT functions, and changing channels resets bitrate and filter, so later
' settings stay valid for earlier ones. Job_ID and Tag must both be set before any handler runs,
' because every handler indexes JOB and the track arrays with them.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports BOX4.UC_PROFILES

Public Class UC_T_AUDIO
    ''' <summary>
    ''' Index into JOB for the job this row belongs to; every handler reads and writes JOB(Job_ID),
    ''' so it must be assigned before the row gets input.
    ''' </summary>
    Public Property Job_ID As Integer
    Private Sub TRACK_ENABLED_Click(sender As Object, e As RoutedEventArgs) Handles TRACK_ENABLED.Click
        Dim TRUE_EQUIVALENT As Boolean = True
        ' Tag is used as the track index into both Input.Audio and the TRACKS array below, so Tag
        ' 0 maps to button A01.
        JOB(Job_ID).Input.Audio(Tag).Enabled = Not JOB(Job_ID).Input.Audio(Tag).Enabled
        ' The sixteen buttons are listed in order so that Tag indexes them directly; a Tag above
        ' 15 would raise an index-out-of-range error here.
        Dim TRACKS() As Button = New Button() {JOB(Job_ID).A01, JOB(Job_ID).A02, JOB(Job_ID).A03, JOB(Job_ID).A04, JOB(Job_ID).A05, JOB(Job_ID).A06, JOB(Job_ID).A07, JOB(Job_ID).A08, JOB(Job_ID).A09, JOB(Job_ID).A10, JOB(Job_ID).A11, JOB(Job_ID).A12, JOB(Job_ID).A13, JOB(Job_ID).A14, JOB(Job_ID).A15, JOB(Job_ID).A16}
        Select Case JOB(Job_ID).Input.Audio(Tag).Enabled
            Case True
                If JOB(Job_ID).Input.Audio(Tag).Enabled = TRUE_EQUIVALENT Then
                    Me.TRACK_ENABLED_NOTIFICATION.Fill = Brushes.MediumSeaGreen
                    ' The job's matching track button is recoloured to match this row's indicator,
                    ' so the enabled state shows in both places.
                    TRACKS(Tag).Foreground = New SolidColorBrush(ColorConverter.ConvertFromString("#FF48D090"))
                End If
            Case Else
                Me.TRACK_ENABLED_NOTIFICATION.Fill = Brushes.Crimson
                TRACKS(Tag).Foreground = New SolidColorBrush(ColorConverter.ConvertFromString("#FFFA4A4A"))
        End Select
    End Sub
    Private Sub TRACK_ENABLED_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs) Handles TRACK_ENABLED.MouseRightButtonDown
        ' Clearing the flag on every input track, from 0 to Audio_Count - 1, and resetting every
        ' row's indicator in UCT_A before setting this one leaves at most one track marked as
        ' default.
        For Z As Integer = 0 To JOB(Job_ID).Input.Audio_Count - 1
            JOB(Job_ID).Input.Audio(Z).DispositionDefault = False
        Next
        For Each UC As UC_T_AUDIO In JOB(Job_ID).UCT_A
            UC.TRACK_DEFAULT_NOTIFICATION.Fill = New SolidColorBrush(ColorConverter.ConvertFromString("#FF303135"))
        Next
        JOB(Job_ID).Input.Audio(Tag).DispositionDefault = True
        Me.TRACK_DEFAULT_NOTIFICATION.Fill = New SolidColorBrush(ColorConverter.ConvertFromString("#FF515255"))
    End Sub
    Private Sub TRACK_CODEC_Click(sender As Object, e As RoutedEventArgs) Handles TRACK_CODEC.Click
        ' Each Click handler shows the returned text; the selection functions may also rewrite the
        ' other value fields of this row.
        TRACK_CODEC_VALUE.Text = CODEC_SELECTION()
    End Sub
    Private Sub TRACK_CHANNELS_Click(sender As Object, e As RoutedEventArgs) Handles TRACK_CHANNELS.Click
        TRACK_CHANNELS_VALUE.Text = CHANNELS_SELECTION()
    End Sub
    Private Sub TRACK_BITRATE_Click(sender As Object, e As RoutedEventArgs) Handles TRACK_BITRATE.Click
        TRACK_BITRATE_VALUE.Text = BITRATE_SELECTION()
    End Sub
    Private Sub TRACK_FILTER_Click(sender As Object, e As RoutedEventArgs) Handles TRACK_FILTER.Click
        TRACK_FILTER_VALUE.Text = FILTER_SELECTION()
    End Sub
    Private Function CODEC_SELECTION() As String
        ' OPTIONS
        ' AC3
        ' AAC
        ' MP3
        ' COPY
        Select Case JOB(Job_ID).Output.Audio(Tag).Codec
            ' Codec cycles AC3, AAC, MP3, COPY, then back to AC3; a codec outside these four is
            ' left as it is.
            Case CODEC.AC3 : JOB(Job_ID).Output.Audio(Tag).Codec = CODEC.AAC
            Case CODEC.AAC : JOB(Job_ID).Output.Audio(Tag).Codec = CODEC.MP3
            Case CODEC.MP3 : JOB(Job_ID).Output.Audio(Tag).Codec = CODEC.COPY
            Case CODEC.COPY : JOB(Job_ID).Output.Audio(Tag).Codec = CODEC.AC3
        End Select
        ' With the MP4 profile, COPY is only kept when the input codec is one of the listed names.
        ' For example, an input "dts" stepping from MP3 lands on COPY and is then replaced by AC3.
        If JOB(Job_ID).Output.Audio(Tag).Codec = CODEC.COPY And JOB(Job_ID).Job_Profile = PROFILE.MP4 Then
            Select Case JOB(Job_ID).Input.Audio(Tag).Codec
                ' An empty case leaves COPY in place.
                Case "ac3", "aac", "aac_latm", "mp3", "mp2"
                Case Else : JOB(Job_ID).Output.Audio(Tag).Codec = CODEC.AC3
            End Select
        End If
        ' Channels are reset first because the bitrate defaults depend on the channel value; the
        ' filter is reset last.
        TRACK_CHANNELS_VALUE.Text = CHANNELS_AMENDMENT()
        TRACK_BITRATE_VALUE.Text = BITRATE_AMENDMENT()
        TRACK_FILTER_VALUE.Text = FILTER_AMENDMENT()
        Return UCP.CODEC_DISPLAY(JOB(Job_ID).Output.Audio(Tag).Codec)
    End Function
    Private Function CHANNELS_SELECTION() As String
        ' OPTIONS
        ' CH51
        ' CH20
        ' COPY
        Select Case JOB(Job_ID).Output.Audio(Tag).Codec
            ' For AC3 and AAC, channels toggle between 5.1 and 2.0; any other stored channel value
            ' is left unchanged by this toggle.
            Case CODEC.AC3
                Select Case JOB(Job_ID).Output.Audio(Tag).Channels
                    Case CHANNELS.CH51 : JOB(Job_ID).Output.Audio(Tag).Channels = CHANNELS.CH20
                    Case CHANNELS.CH20 : JOB(Job_ID).Output.Audio(Tag).Channels = CHANNELS.CH51
                End Select
            Case CODEC.AAC
                Select Case JOB(Job_ID).Output.Audio(Tag).Channels
                    Case CHANNELS.CH51 : JOB(Job_ID).Output.Audio(Tag).Channels = CHANNELS.CH20
                    Case CHANNELS.CH20 : JOB(Job_ID).Output.Audio(Tag).Channels = CHANNELS.CH51
                End Select
            ' MP3 and COPY return fixed text straight away, without changing the stored channels
            ' or resetting bitrate and filter.
            Case CODEC.MP3 : Return "2.0"
            Case CODEC.COPY : Return "-"
        End Select
        ' When the source is not multichannel and Channels still holds zero, it is set to 2.0. The
        ' toggle above has already run, so this check only catches a value that the toggle did not
        ' set.
        If Not JOB(Job_ID).Input.Audio(Tag).Multichannel Then
            If JOB(Job_ID).Output.Audio(Tag).Channels = 0 Then
                JOB(Job_ID).Output.Audio(Tag).Channels = CHANNELS.CH20
            End If
        End If
        ' A new channel count invalidates the bitrate, so bitrate and filter fall back to the
        ' defaults for it.
        TRACK_BITRATE_VALUE.Text = BITRATE_AMENDMENT()
        TRACK_FILTER_VALUE.Text = FILTER_AMENDMENT()
        Return UCP.CHANNELS_DISPLAY(JOB(Job_ID).Output.Audio(Tag).Channels)
    End Function
    Private Function BITRATE_SELECTION() As String
        ' Bitrates step downward and wrap, for example AC3 5.1 goes 640, 448, 384, then 640. A
        ' bitrate not in the current cycle stays as it is, but every default set in
        ' BITRATE_AMENDMENT is inside its cycle.
        Select Case JOB(Job_ID).Output.Audio(Tag).Codec
            Case CODEC.AC3
                Select Case JOB(Job_ID).Output.Audio(Tag).Channels
                    Case CHANNELS.CH51
                        Select Case JOB(Job_ID).Output.Audio(Tag).Bitrate
                            Case BITRATE.K640 : JOB(Job_ID).Output.Audio(Tag).Bitrate = BITRATE.K448
                            Case BITRATE.K448 : JOB(Job_ID).Output.Audio(Tag).Bitrate = BITRATE.K384
                            Case BITRATE.K384 : JOB(Job_ID).Output.Audio(Tag).Bitrate = BITRATE.K640
                        End Select
                    Case CHANNELS.CH20
                        Select Case JOB(Job_ID).Output.Audio(Tag).Bitrate
                            Case BITRATE.K256 : JOB(Job_ID).Output.Audio(Tag).Bitrate = BITRATE.K224
                            Case BITRATE.K224 : JOB(Job_ID).Output.Audio(Tag).Bitrate = BITRATE.K192
                            Case BITRATE.K192 : JOB(Job_ID).Output.Audio(Tag).Bitrate = BITRATE.K256
                        End Select
                End Select
            Case CODEC.AAC
                Select Case JOB(Job_ID).Output.Audio(Tag).Channels
                    Case CHANNELS.CH51
                        Select Case JOB(Job_ID).Output.Audio(Tag).Bitrate
                            Case BITRATE.K384 : JOB(Job_ID).Output.Audio(Tag).Bitrate = BITRATE.K320
                            Case BITRATE.K320 : JOB(Job_ID).Output.Audio(Tag).Bitrate = BITRATE.K256
                            Case BITRATE.K256 : JOB(Job_ID).Output.Audio(Tag).Bitrate = BITRATE.K224
                            Case BITRATE.K224 : JOB(Job_ID).Output.Audio(Tag).Bitrate = BITRATE.K384
                        End Select
                    Case CHANNELS.CH20
                        Select Case JOB(Job_ID).Output.Audio(Tag).Bitrate
                            Case BITRATE.K192 : JOB(Job_ID).Output.Audio(Tag).Bitrate = BITRATE.K160
                            Case BITRATE.K160 : JOB(Job_ID).Output.Audio(Tag).Bitrate = BITRATE.K128
                            Case BITRATE.K128 : JOB(Job_ID).Output.Audio(Tag).Bitrate = BITRATE.K096
                            Case BITRATE.K096 : JOB(Job_ID).Output.Audio(Tag).Bitrate = BITRATE.K192
                        End Select
                End Select
            Case CODEC.MP3
                Select Case JOB(Job_ID).Output.Audio(Tag).Bitrate
                    Case BITRATE.K192 : JOB(Job_ID).Output.Audio(Tag).Bitrate = BITRATE.K160
                    Case BITRATE.K160 : JOB(Job_ID).Output.Audio(Tag).Bitrate = BITRATE.K128
                    Case BITRATE.K128 : JOB(Job_ID).Output.Audio(Tag).Bitrate = BITRATE.K192
                End Select
            ' COPY has no bitrate choice, so the stored value is left alone.
            Case CODEC.COPY : Return "-"
        End Select
        Return UCP.BITRATE_DISPLAY(JOB(Job_ID).Output.Audio(Tag).Bitrate)
    End Function
    Private Function FILTER_SELECTION() As String
        ' OPTIONS
        ' NONE
        ' NORMALISE
        ' DAN
        ' COPY
        Select Case JOB(Job_ID).Output.Audio(Tag).Codec
            ' AC3 and AAC 5.1 always force NONE. AAC 2.0 and MP3 cycle NONE, NORMALISE, DAN, then
            ' back to NONE.
            Case CODEC.AC3
                JOB(Job_ID).Output.Audio(Tag).Filter = FILTER.NONE
            Case CODEC.AAC
                Select Case JOB(Job_ID).Output.Audio(Tag).Channels
                    Case CHANNELS.CH51 : JOB(Job_ID).Output.Audio(Tag).Filter = FILTER.NONE
                    Case CHANNELS.CH20
                        Select Case JOB(Job_ID).Output.Audio(Tag).Filter
                            Case FILTER.NONE : JOB(Job_ID).Output.Audio(Tag).Filter = FILTER.NORMALISE
                            Case FILTER.NORMALISE : JOB(Job_ID).Output.Audio(Tag).Filter = FILTER.DAN
                            Case FILTER.DAN : JOB(Job_ID).Output.Audio(Tag).Filter = FILTER.NONE
                        End Select
                End Select
            Case CODEC.MP3
                Select Case JOB(Job_ID).Output.Audio(Tag).Filter
                    Case FILTER.NONE : JOB(Job_ID).Output.Audio(Tag).Filter = FILTER.NORMALISE
                    Case FILTER.NORMALISE : JOB(Job_ID).Output.Audio(Tag).Filter = FILTER.DAN
                    Case FILTER.DAN : JOB(Job_ID).Output.Audio(Tag).Filter = FILTER.NONE
                End Select
            Case CODEC.COPY : Return "-"
        End Select
        Return UCP.FILTER_DISPLAY(JOB(Job_ID).Output.Audio(Tag).Filter)
    End Function
    Private Function CHANNELS_AMENDMENT() As String
        ' Default channels for a newly chosen codec: AC3 takes 5.1 unless the input is not
        ' multichannel, in which case it takes 2.0. AAC and MP3 always take 2.0, and COPY carries
        ' the source channels.
        Select Case JOB(Job_ID).Output.Audio(Tag).Codec
            Case CODEC.AC3
                JOB(Job_ID).Output.Audio(Tag).Channels = CHANNELS.CH51
                If Not JOB(Job_ID).Input.Audio(Tag).Multichannel Then
                    JOB(Job_ID).Output.Audio(Tag).Channels = CHANNELS.CH20
                End If
            Case CODEC.AAC : JOB(Job_ID).Output.Audio(Tag).Channels = CHANNELS.CH20
            Case CODEC.MP3 : JOB(Job_ID).Output.Audio(Tag).Channels = CHANNELS.CH20
            Case CODEC.COPY : JOB(Job_ID).Output.Audio(Tag).Channels = CHANNELS.COPY
        End Select
        Return UCP.CHANNELS_DISPLAY(JOB(Job_ID).Output.Audio(Tag).Channels)
    End Function
    Private Function BITRATE_AMENDMENT() As String
        ' Reads Channels, so it must run after CHANNELS_AMENDMENT. For example, AAC with 2.0 gives
        ' K128, and AC3 with 5.1 gives K448.
        Select Case JOB(Job_ID).Output.Audio(Tag).Codec
            Case CODEC.AC3
                Select Case JOB(Job_ID).Output.Audio(Tag).Channels
                    Case CHANNELS.CH51 : JOB(Job_ID).Output.Audio(Tag).Bitrate = BITRATE.K448
                    Case CHANNELS.CH20 : JOB(Job_ID).Output.Audio(Tag).Bitrate = BITRATE.K224
                End Select
            Case CODEC.AAC
                Select Case JOB(Job_ID).Output.Audio(Tag).Channels
                    Case CHANNELS.CH51 : JOB(Job_ID).Output.Audio(Tag).Bitrate = BITRATE.K320
                    Case CHANNELS.CH20 : JOB(Job_ID).Output.Audio(Tag).Bitrate = BITRATE.K128
                End Select
            Case CODEC.MP3 : JOB(Job_ID).Output.Audio(Tag).Bitrate = BITRATE.K160
            Case CODEC.COPY : JOB(Job_ID).Output.Audio(Tag).Bitrate = BITRATE.COPY
        End Select
        Return UCP.BITRATE_DISPLAY(JOB(Job_ID).Output.Audio(Tag).Bitrate)
    End Function
    Private Function FILTER_AMENDMENT() As String
        ' Every encoding codec starts with no filter, and only COPY uses the COPY filter value.
        Select Case JOB(Job_ID).Output.Audio(Tag).Codec
            Case CODEC.AC3 : JOB(Job_ID).Output.Audio(Tag).Filter = FILTER.NONE
            Case CODEC.AAC : JOB(Job_ID).Output.Audio(Tag).Filter = FILTER.NONE
            Case CODEC.MP3 : JOB(Job_ID).Output.Audio(Tag).Filter = FILTER.NONE
            Case CODEC.COPY : JOB(Job_ID).Output.Audio(Tag).Filter = FILTER.COPY
        End Select
        Return UCP.FILTER_DISPLAY(JOB(Job_ID).Output.Audio(Tag).Filter)
    End Function
End Class
