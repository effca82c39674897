' Holds the audio settings for two container profiles, MKV and MP4, each with a primary, surround
' and fallback track described by codec, channels, bitrate and filter, and lets the user change
' them by clicking. PROFILES_INITIALISE must run first: it copies every value from My.Settings
' into the class properties and writes the label texts. Each click handler calls a *_SELECTION
' function, which steps one value through a fixed cycle with an Update* function and resets the
' values that depend on it with the ReUpdate* functions. That function then saves the changed
' settings and returns the text for the clicked label. Properties, labels and My.Settings are kept
' in step by every selection function, so a change to one of them must be carried to the other
' two.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media

Partial Public Class UC_PROFILES

#Region "ENUMERATIONS"
    ''' <summary>
    ''' Which container profile is active; PROFILE_SELECTION_MouseUp toggles only between these two
    ''' members.
    ''' </summary>
    Public Enum PROFILE
        MKV
        MP4
    End Enum
    ''' <summary>
    ''' Among the four declared codecs, the Update and ReUpdate functions return another enum's COPY
    ''' member only when the codec is CODEC.COPY, so a COPY codec drags bitrate and filter to COPY,
    ''' and channels too except on a fallback channel click, which stays CH20.
    ''' </summary>
    Public Enum CODEC
        AC3
        AAC
        MP3
        COPY
    End Enum
    Public Enum CHANNELS
        CH51
        CH20
        COPY
    End Enum
    ''' <summary>
    ''' Click order among these members comes from the explicit tables in UpdateProfileBitrate, not
    ''' from declaration order, and each codec and channel pair walks only its own subset of them.
    ''' </summary>
    Public Enum BITRATE
        K640
        K448
        K384
        K320
        K256
        K224
        K192
        K160
        K128
        K096
        COPY
    End Enum
    ''' <summary>
    ''' Only MP3, and AAC with channels other than CH51, can step through NONE, NORMALISE and DAN;
    ''' AC3 and AAC with CH51 are held at NONE.
    ''' </summary>
    Public Enum FILTER
        NONE
        NORMALISE
        DAN
        COPY
    End Enum
#End Region

#Region "GLOBAL VARIABLES"

    ''' <summary>
    ''' Profile_Selected plus twenty-four track values, one for each container, track (primary,
    ''' surround, fallback) and field. Each mirrors the My.Settings entry of the same shape and is
    ''' read by the selection functions as the current position in its cycle.
    ''' </summary>
    Public Property Profile_Selected As PROFILE
    Public Property Profiles_MKV_P_Codec As CODEC
    Public Property Profiles_MKV_P_Channels As CHANNELS
    Public Property Profiles_MKV_P_Bitrate As BITRATE
    Public Property Profiles_MKV_P_Filter As FILTER
    Public Property Profiles_MKV_S_Codec As CODEC
    Public Property Profiles_MKV_S_Channels As CHANNELS
    Public Property Profiles_MKV_S_Bitrate As BITRATE
    Public Property Profiles_MKV_S_Filter As FILTER
    ''' <summary>
    ''' The F properties belong to the fallback track, whose selection functions pass IsFallback
    ''' True, so clicks keep its codec to AAC or MP3 and its channels to CH20.
    ''' </summary>
    Public Property Profiles_MKV_F_Codec As CODEC
    Public Property Profiles_MKV_F_Channels As CHANNELS
    Public Property Profiles_MKV_F_Bitrate As BITRATE
    Public Property Profiles_MKV_F_Filter As FILTER
    ''' <summary>
    ''' The MP4 set is fully separate from the MKV set; no function reads values across containers.
    ''' </summary>
    Public Property Profiles_MP4_P_Codec As CODEC
    Public Property Profiles_MP4_P_Channels As CHANNELS
    Public Property Profiles_MP4_P_Bitrate As BITRATE
    Public Property Profiles_MP4_P_Filter As FILTER
    Public Property Profiles_MP4_S_Codec As CODEC
    Public Property Profiles_MP4_S_Channels As CHANNELS
    Public Property Profiles_MP4_S_Bitrate As BITRATE
    Public Property Profiles_MP4_S_Filter As FILTER
    Public Property Profiles_MP4_F_Codec As CODEC
    Public Property Profiles_MP4_F_Channels As CHANNELS
    Public Property Profiles_MP4_F_Bitrate As BITRATE
    Public Property Profiles_MP4_F_Filter As FILTER

#End Region

#Region "PROFILES INITIALISE"

    ''' <summary>
    ''' Must run before any click handler, since the handlers step from the property values and a
    ''' property never loaded keeps its enum's first member (MKV, AC3, CH51, K640, NONE).
    ''' </summary>
    Public Sub PROFILES_INITIALISE()

        ' PROFILE SELECTION
        Profile_Selected = My.Settings.PROFILE_SELECTED
        ' Any stored value other than MKV shows the MP4 image, while Profile_Selected keeps the
        ' stored value unchanged.
        Select Case Profile_Selected
            Case PROFILE.MKV
                UCP.PROFILE_SELECTION.Source = New Imaging.BitmapImage(New Uri("/BOX4;component/Resources/profile_mkv.png", UriKind.RelativeOrAbsolute))
            Case Else
                UCP.PROFILE_SELECTION.Source = New Imaging.BitmapImage(New Uri("/BOX4;component/Resources/profile_mp4.png", UriKind.RelativeOrAbsolute))
        End Select
        My.Settings.PROFILE_SELECTED = Profile_Selected

        ' MKV PROFILES
        ' MKV - PRIMARY TRACK
        Profiles_MKV_P_Codec = My.Settings.MKV_P_CODEC
        ' Values are taken as stored, with no check against the click cycles. A stored AC3 with
        ' CH51 and K096 stays as it is until a bitrate click, where K096 falls to Case Else and
        ' becomes K448.
        Profiles_MKV_P_Channels = My.Settings.MKV_P_CHANNELS
        Profiles_MKV_P_Bitrate = My.Settings.MKV_P_BITRATE
        Profiles_MKV_P_Filter = My.Settings.MKV_P_FILTER
        ' MKV - SURROUND TRACK
        Profiles_MKV_S_Codec = My.Settings.MKV_S_CODEC
        Profiles_MKV_S_Channels = My.Settings.MKV_S_CHANNELS
        Profiles_MKV_S_Bitrate = My.Settings.MKV_S_BITRATE
        Profiles_MKV_S_Filter = My.Settings.MKV_S_FILTER
        ' MKV - FALLBACK TRACK
        Profiles_MKV_F_Codec = My.Settings.MKV_F_CODEC
        Profiles_MKV_F_Channels = My.Settings.MKV_F_CHANNELS
        Profiles_MKV_F_Bitrate = My.Settings.MKV_F_BITRATE
        Profiles_MKV_F_Filter = My.Settings.MKV_F_FILTER
        ' MKV - PRIMARY TRACK
        MKV_P_CODEC_VALUE.Text = DisplayCodec(Profiles_MKV_P_Codec)
        MKV_P_CHANNELS_VALUE.Text = DisplayChannels(Profiles_MKV_P_Channels)
        MKV_P_BITRATE_VALUE.Text = DisplayBitrate(Profiles_MKV_P_Bitrate)
        MKV_P_FILTER_VALUE.Text = DisplayFilter(Profiles_MKV_P_Filter)
        ' MKV - SURROUND TRACK
        MKV_S_CODEC_VALUE.Text = DisplayCodec(Profiles_MKV_S_Codec)
        MKV_S_CHANNELS_VALUE.Text = DisplayChannels(Profiles_MKV_S_Channels)
        MKV_S_BITRATE_VALUE.Text = DisplayBitrate(Profiles_MKV_S_Bitrate)
        MKV_S_FILTER_VALUE.Text = DisplayFilter(Profiles_MKV_S_Filter)
        ' MKV - FALLBACK TRACK
        MKV_F_CODEC_VALUE.Text = DisplayCodec(Profiles_MKV_F_Codec)
        MKV_F_CHANNELS_VALUE.Text = DisplayChannels(Profiles_MKV_F_Channels)
        MKV_F_BITRATE_VALUE.Text = DisplayBitrate(Profiles_MKV_F_Bitrate)
        MKV_F_FILTER_VALUE.Text = DisplayFilter(Profiles_MKV_F_Filter)

        ' MP4 PROFILES
        ' MP4 - PRIMARY TRACK
        Profiles_MP4_P_Codec = My.Settings.MP4_P_CODEC
        Profiles_MP4_P_Channels = My.Settings.MP4_P_CHANNELS
        Profiles_MP4_P_Bitrate = My.Settings.MP4_P_BITRATE
        Profiles_MP4_P_Filter = My.Settings.MP4_P_FILTER
        ' MP4 - SURROUND TRACK
        Profiles_MP4_S_Codec = My.Settings.MP4_S_CODEC
        Profiles_MP4_S_Channels = My.Settings.MP4_S_CHANNELS
        Profiles_MP4_S_Bitrate = My.Settings.MP4_S_BITRATE
        Profiles_MP4_S_Filter = My.Settings.MP4_S_FILTER
        ' MP4 - FALLBACK TRACK
        Profiles_MP4_F_Codec = My.Settings.MP4_F_CODEC
        Profiles_MP4_F_Channels = My.Settings.MP4_F_CHANNELS
        Profiles_MP4_F_Bitrate = My.Settings.MP4_F_BITRATE
        Profiles_MP4_F_Filter = My.Settings.MP4_F_FILTER
        ' MP4 - PRIMARY TRACK
        MP4_P_CODEC_VALUE.Text = DisplayCodec(Profiles_MP4_P_Codec)
        MP4_P_CHANNELS_VALUE.Text = DisplayChannels(Profiles_MP4_P_Channels)
        MP4_P_BITRATE_VALUE.Text = DisplayBitrate(Profiles_MP4_P_Bitrate)
        MP4_P_FILTER_VALUE.Text = DisplayFilter(Profiles_MP4_P_Filter)
        ' MP4 - SURROUND TRACK
        MP4_S_CODEC_VALUE.Text = DisplayCodec(Profiles_MP4_S_Codec)
        MP4_S_CHANNELS_VALUE.Text = DisplayChannels(Profiles_MP4_S_Channels)
        MP4_S_BITRATE_VALUE.Text = DisplayBitrate(Profiles_MP4_S_Bitrate)
        MP4_S_FILTER_VALUE.Text = DisplayFilter(Profiles_MP4_S_Filter)
        ' MP4 - FALLBACK TRACK
        MP4_F_CODEC_VALUE.Text = DisplayCodec(Profiles_MP4_F_Codec)
        MP4_F_CHANNELS_VALUE.Text = DisplayChannels(Profiles_MP4_F_Channels)
        MP4_F_BITRATE_VALUE.Text = DisplayBitrate(Profiles_MP4_F_Bitrate)
        MP4_F_FILTER_VALUE.Text = DisplayFilter(Profiles_MP4_F_Filter)

    End Sub

#End Region

#Region "PROFILE SELECTION"

    ''' <summary>
    ''' Toggles MKV and MP4, swaps the image and saves at once. A stored value matching neither
    ''' member falls through both cases, leaving the value and the image unchanged, though Save
    ''' still runs.
    ''' </summary>
    Private Sub PROFILE_SELECTION_MouseUp(sender As Object, e As MouseButtonEventArgs) Handles PROFILE_SELECTION.MouseUp
        ' MKV <> MP4
        Select Case Profile_Selected
            Case PROFILE.MKV
                Profile_Selected = PROFILE.MP4
                PROFILE_SELECTION.Source = New Imaging.BitmapImage(New Uri("/BOX4;component/Resources/profile_mp4.png", UriKind.RelativeOrAbsolute))
            Case PROFILE.MP4
                Profile_Selected = PROFILE.MKV
                PROFILE_SELECTION.Source = New Imaging.BitmapImage(New Uri("/BOX4;component/Resources/profile_mkv.png", UriKind.RelativeOrAbsolute))
        End Select
        My.Settings.PROFILE_SELECTED = Profile_Selected
        My.Settings.Save()

    End Sub

#End Region

#Region "MKV PROFILES SELECTION"

    ' MKV - PRIMARY TRACK
    Private Sub MKV_P_CODEC_Click(sender As Object, e As RoutedEventArgs) Handles MKV_P_CODEC.Click
        ' The codec label gets the return value here; the selection function has already written
        ' the other three labels of the track.
        MKV_P_CODEC_VALUE.Text = MKV_P_CODEC_SELECTION()
    End Sub
    Private Sub MKV_P_CHANNELS_Click(sender As Object, e As RoutedEventArgs) Handles MKV_P_CHANNELS.Click
        MKV_P_CHANNELS_VALUE.Text = MKV_P_CHANNELS_SELECTION()
    End Sub
    Private Sub MKV_P_BPS_Click(sender As Object, e As RoutedEventArgs) Handles MKV_P_BITRATE.Click
        MKV_P_BITRATE_VALUE.Text = MKV_P_BITRATE_SELECTION()
    End Sub
    Private Sub MKV_P_FILTER_Click(sender As Object, e As RoutedEventArgs) Handles MKV_P_FILTER.Click
        MKV_P_FILTER_VALUE.Text = MKV_P_FILTER_SELECTION()
    End Sub

    ''' <summary>
    ''' A new codec resets the rest of the track, in this order, because the bitrate default needs
    ''' the new channels. Example: AC3 steps to AAC, ReUpdateProfileChannels(AAC) gives CH20,
    ''' ReUpdateProfileBitrate(AAC, CH20) gives K128, and the filter becomes NONE.
    ''' </summary>
    Private Function MKV_P_CODEC_SELECTION() As String
        Profiles_MKV_P_Codec = UpdateProfileCodec(Profiles_MKV_P_Codec, False)
        Profiles_MKV_P_Channels = ReUpdateProfileChannels(Profiles_MKV_P_Codec)
        Profiles_MKV_P_Bitrate = ReUpdateProfileBitrate(Profiles_MKV_P_Codec, Profiles_MKV_P_Channels)
        Profiles_MKV_P_Filter = ReUpdateProfileFilter(Profiles_MKV_P_Codec)
        ' Only the three dependent labels are written here; the caller writes the codec label from
        ' the returned string.
        MKV_P_CHANNELS_VALUE.Text = DisplayChannels(Profiles_MKV_P_Channels)
        MKV_P_BITRATE_VALUE.Text = DisplayBitrate(Profiles_MKV_P_Bitrate)
        MKV_P_FILTER_VALUE.Text = DisplayFilter(Profiles_MKV_P_Filter)
        My.Settings.MKV_P_CODEC = Profiles_MKV_P_Codec
        My.Settings.MKV_P_CHANNELS = Profiles_MKV_P_Channels
        My.Settings.MKV_P_BITRATE = Profiles_MKV_P_Bitrate
        My.Settings.MKV_P_FILTER = Profiles_MKV_P_Filter
        ' All four settings are written before a single Save, so a restart reloads the same
        ' combination shown on screen.
        My.Settings.Save()
        Return DisplayCodec(Profiles_MKV_P_Codec)
    End Function
    ''' <summary>
    ''' Stepping channels keeps the codec but resets bitrate and filter, since each bitrate cycle
    ''' belongs to one codec and channel pair. Example: AC3, CH51, K640 becomes CH20, K224, NONE.
    ''' The codec setting is not rewritten.
    ''' </summary>
    Private Function MKV_P_CHANNELS_SELECTION() As String
        Profiles_MKV_P_Channels = UpdateProfileChannels(Profiles_MKV_P_Codec, Profiles_MKV_P_Channels, False)
        Profiles_MKV_P_Bitrate = ReUpdateProfileBitrate(Profiles_MKV_P_Codec, Profiles_MKV_P_Channels)
        Profiles_MKV_P_Filter = ReUpdateProfileFilter(Profiles_MKV_P_Codec)
        MKV_P_BITRATE_VALUE.Text = DisplayBitrate(Profiles_MKV_P_Bitrate)
        MKV_P_FILTER_VALUE.Text = DisplayFilter(Profiles_MKV_P_Filter)
        My.Settings.MKV_P_CHANNELS = Profiles_MKV_P_Channels
        My.Settings.MKV_P_BITRATE = Profiles_MKV_P_Bitrate
        My.Settings.MKV_P_FILTER = Profiles_MKV_P_Filter
        My.Settings.Save()
        Return DisplayChannels(Profiles_MKV_P_Channels)
    End Function
    ''' <summary>
    ''' Only the bitrate moves, one step along the cycle chosen by the current codec and channels.
    ''' From the reset value K128 for AAC with CH20, clicks give K096, K192, K160 and back to K128.
    ''' </summary>
    Public Function MKV_P_BITRATE_SELECTION() As String
        Profiles_MKV_P_Bitrate = UpdateProfileBitrate(Profiles_MKV_P_Codec, Profiles_MKV_P_Channels, Profiles_MKV_P_Bitrate)
        My.Settings.MKV_P_BITRATE = Profiles_MKV_P_Bitrate
        My.Settings.Save()
        Return DisplayBitrate(Profiles_MKV_P_Bitrate)
    End Function
    ''' <summary>
    ''' The filter steps with no other value touched; for AC3, or AAC with CH51, every click returns
    ''' NONE, so the label never changes.
    ''' </summary>
    Public Function MKV_P_FILTER_SELECTION() As String
        Profiles_MKV_P_Filter = UpdateProfileFilter(Profiles_MKV_P_Codec, Profiles_MKV_P_Channels, Profiles_MKV_P_Filter)
        My.Settings.MKV_P_FILTER = Profiles_MKV_P_Filter
        My.Settings.Save()
        Return DisplayFilter(Profiles_MKV_P_Filter)
    End Function

    ' MKV - SURROUND TRACK
    Private Sub MKV_S_CODEC_Click(sender As Object, e As RoutedEventArgs) Handles MKV_S_CODEC.Click
        ' Same wiring as the primary track, bound to the surround controls.
        MKV_S_CODEC_VALUE.Text = MKV_S_CODEC_SELECTION()
    End Sub
    Private Sub MKV_S_CHANNELS_Click(sender As Object, e As RoutedEventArgs) Handles MKV_S_CHANNELS.Click
        MKV_S_CHANNELS_VALUE.Text = MKV_S_CHANNELS_SELECTION()
    End Sub
    Private Sub MKV_S_BPS_Click(sender As Object, e As RoutedEventArgs) Handles MKV_S_BITRATE.Click
        MKV_S_BITRATE_VALUE.Text = MKV_S_BITRATE_SELECTION()
    End Sub
    Private Sub MKV_S_FILTER_Click(sender As Object, e As RoutedEventArgs) Handles MKV_S_FILTER.Click
        MKV_S_FILTER_VALUE.Text = MKV_S_FILTER_SELECTION()
    End Sub

    ''' <summary>
    ''' Same cascade as the primary track on the surround properties and settings; IsFallback is
    ''' False, so all four codecs are reachable.
    ''' </summary>
    Private Function MKV_S_CODEC_SELECTION() As String
        Profiles_MKV_S_Codec = UpdateProfileCodec(Profiles_MKV_S_Codec, False)
        Profiles_MKV_S_Channels = ReUpdateProfileChannels(Profiles_MKV_S_Codec)
        Profiles_MKV_S_Bitrate = ReUpdateProfileBitrate(Profiles_MKV_S_Codec, Profiles_MKV_S_Channels)
        Profiles_MKV_S_Filter = ReUpdateProfileFilter(Profiles_MKV_S_Codec)
        MKV_S_CHANNELS_VALUE.Text = DisplayChannels(Profiles_MKV_S_Channels)
        MKV_S_BITRATE_VALUE.Text = DisplayBitrate(Profiles_MKV_S_Bitrate)
        MKV_S_FILTER_VALUE.Text = DisplayFilter(Profiles_MKV_S_Filter)
        My.Settings.MKV_S_CODEC = Profiles_MKV_S_Codec
        My.Settings.MKV_S_CHANNELS = Profiles_MKV_S_Channels
        My.Settings.MKV_S_BITRATE = Profiles_MKV_S_Bitrate
        My.Settings.MKV_S_FILTER = Profiles_MKV_S_Filter
        My.Settings.Save()
        Return DisplayCodec(Profiles_MKV_S_Codec)
    End Function
    ''' <summary>
    ''' Surround channels toggle CH51 and CH20 for AC3 and AAC; MP3 gives CH20 and COPY gives
    ''' CHANNELS.COPY.
    ''' </summary>
    Private Function MKV_S_CHANNELS_SELECTION() As String
        Profiles_MKV_S_Channels = UpdateProfileChannels(Profiles_MKV_S_Codec, Profiles_MKV_S_Channels, False)
        Profiles_MKV_S_Bitrate = ReUpdateProfileBitrate(Profiles_MKV_S_Codec, Profiles_MKV_S_Channels)
        Profiles_MKV_S_Filter = ReUpdateProfileFilter(Profiles_MKV_S_Codec)
        MKV_S_BITRATE_VALUE.Text = DisplayBitrate(Profiles_MKV_S_Bitrate)
        MKV_S_FILTER_VALUE.Text = DisplayFilter(Profiles_MKV_S_Filter)
        My.Settings.MKV_S_CHANNELS = Profiles_MKV_S_Channels
        My.Settings.MKV_S_BITRATE = Profiles_MKV_S_Bitrate
        My.Settings.MKV_S_FILTER = Profiles_MKV_S_Filter
        My.Settings.Save()
        Return DisplayChannels(Profiles_MKV_S_Channels)
    End Function
    ''' <summary>
    ''' Reads surround codec and channels only to choose the cycle; neither is saved here.
    ''' </summary>
    Public Function MKV_S_BITRATE_SELECTION() As String
        Profiles_MKV_S_Bitrate = UpdateProfileBitrate(Profiles_MKV_S_Codec, Profiles_MKV_S_Channels, Profiles_MKV_S_Bitrate)
        My.Settings.MKV_S_BITRATE = Profiles_MKV_S_Bitrate
        My.Settings.Save()
        Return DisplayBitrate(Profiles_MKV_S_Bitrate)
    End Function
    ''' <summary>
    ''' Surround filter follows the same codec and channel rules as the primary track.
    ''' </summary>
    Public Function MKV_S_FILTER_SELECTION() As String
        Profiles_MKV_S_Filter = UpdateProfileFilter(Profiles_MKV_S_Codec, Profiles_MKV_S_Channels, Profiles_MKV_S_Filter)
        My.Settings.MKV_S_FILTER = Profiles_MKV_S_Filter
        My.Settings.Save()
        Return DisplayFilter(Profiles_MKV_S_Filter)
    End Function

    ' MKV - FALLBACK TRACK
    Private Sub MKV_F_CODEC_Click(sender As Object, e As RoutedEventArgs) Handles MKV_F_CODEC.Click
        ' Same wiring as the other tracks, bound to the fallback controls.
        MKV_F_CODEC_VALUE.Text = MKV_F_CODEC_SELECTION()
    End Sub
    Private Sub MKV_F_CHANNELS_Click(sender As Object, e As RoutedEventArgs) Handles MKV_F_CHANNELS.Click
        MKV_F_CHANNELS_VALUE.Text = MKV_F_CHANNELS_SELECTION()
    End Sub
    Private Sub MKV_F_BPS_Click(sender As Object, e As RoutedEventArgs) Handles MKV_F_BITRATE.Click
        MKV_F_BITRATE_VALUE.Text = MKV_F_BITRATE_SELECTION()
    End Sub
    Private Sub MKV_F_FILTER_Click(sender As Object, e As RoutedEventArgs) Handles MKV_F_FILTER.Click
        MKV_F_FILTER_VALUE.Text = MKV_F_FILTER_SELECTION()
    End Sub

    ''' <summary>
    ''' Passes IsFallback True, so the codec only alternates AAC and MP3, and an AC3 or COPY value
    ''' loaded from settings moves to AAC. The ReUpdate calls then give CH20, K128 or K160, and
    ''' NONE.
    ''' </summary>
    Private Function MKV_F_CODEC_SELECTION() As String
        Profiles_MKV_F_Codec = UpdateProfileCodec(Profiles_MKV_F_Codec, True)
        Profiles_MKV_F_Channels = ReUpdateProfileChannels(Profiles_MKV_F_Codec)
        Profiles_MKV_F_Bitrate = ReUpdateProfileBitrate(Profiles_MKV_F_Codec, Profiles_MKV_F_Channels)
        Profiles_MKV_F_Filter = ReUpdateProfileFilter(Profiles_MKV_F_Codec)
        MKV_F_CHANNELS_VALUE.Text = DisplayChannels(Profiles_MKV_F_Channels)
        MKV_F_BITRATE_VALUE.Text = DisplayBitrate(Profiles_MKV_F_Bitrate)
        MKV_F_FILTER_VALUE.Text = DisplayFilter(Profiles_MKV_F_Filter)
        My.Settings.MKV_F_CODEC = Profiles_MKV_F_Codec
        My.Settings.MKV_F_CHANNELS = Profiles_MKV_F_Channels
        My.Settings.MKV_F_BITRATE = Profiles_MKV_F_Bitrate
        My.Settings.MKV_F_FILTER = Profiles_MKV_F_Filter
        My.Settings.Save()
        Return DisplayCodec(Profiles_MKV_F_Codec)
    End Function
    ''' <summary>
    ''' With IsFallback True every click returns CH20, yet bitrate and filter are still reset.
    ''' Example: AAC, CH20, K096 with NORMALISE becomes K128 with NONE although the channels did not
    ''' change.
    ''' </summary>
    Private Function MKV_F_CHANNELS_SELECTION() As String
        Profiles_MKV_F_Channels = UpdateProfileChannels(Profiles_MKV_F_Codec, Profiles_MKV_F_Channels, True)
        Profiles_MKV_F_Bitrate = ReUpdateProfileBitrate(Profiles_MKV_F_Codec, Profiles_MKV_F_Channels)
        Profiles_MKV_F_Filter = ReUpdateProfileFilter(Profiles_MKV_F_Codec)
        MKV_F_BITRATE_VALUE.Text = DisplayBitrate(Profiles_MKV_F_Bitrate)
        MKV_F_FILTER_VALUE.Text = DisplayFilter(Profiles_MKV_F_Filter)
        My.Settings.MKV_F_CHANNELS = Profiles_MKV_F_Channels
        My.Settings.MKV_F_BITRATE = Profiles_MKV_F_Bitrate
        My.Settings.MKV_F_FILTER = Profiles_MKV_F_Filter
        My.Settings.Save()
        Return DisplayChannels(Profiles_MKV_F_Channels)
    End Function
    ''' <summary>
    ''' Fallback channels are CH20 after any click, so AAC walks the K192, K160, K128, K096 cycle
    ''' and MP3 the K192, K160, K128 cycle.
    ''' </summary>
    Public Function MKV_F_BITRATE_SELECTION() As String
        Profiles_MKV_F_Bitrate = UpdateProfileBitrate(Profiles_MKV_F_Codec, Profiles_MKV_F_Channels, Profiles_MKV_F_Bitrate)
        My.Settings.MKV_F_BITRATE = Profiles_MKV_F_Bitrate
        My.Settings.Save()
        Return DisplayBitrate(Profiles_MKV_F_Bitrate)
    End Function
    ''' <summary>
    ''' For a fallback AAC or MP3 track this steps NONE, NORMALISE, DAN.
    ''' </summary>
    Public Function MKV_F_FILTER_SELECTION() As String
        Profiles_MKV_F_Filter = UpdateProfileFilter(Profiles_MKV_F_Codec, Profiles_MKV_F_Channels, Profiles_MKV_F_Filter)
        My.Settings.MKV_F_FILTER = Profiles_MKV_F_Filter
        My.Settings.Save()
        Return DisplayFilter(Profiles_MKV_F_Filter)
    End Function

#End Region

#Region "MP4 PROFILES SELECTION"

    ' MP4 - PRIMARY TRACK
    Private Sub MP4_P_CODEC_Click(sender As Object, e As RoutedEventArgs) Handles MP4_P_CODEC.Click
        ' MP4 handlers mirror the MKV ones and differ only in the properties, controls and
        ' settings they use.
        MP4_P_CODEC_VALUE.Text = MP4_P_CODEC_SELECTION()
    End Sub
    Private Sub MP4_P_CHANNELS_Click(sender As Object, e As RoutedEventArgs) Handles MP4_P_CHANNELS.Click
        MP4_P_CHANNELS_VALUE.Text = MP4_P_CHANNELS_SELECTION()
    End Sub
    Private Sub MP4_P_BPS_Click(sender As Object, e As RoutedEventArgs) Handles MP4_P_BITRATE.Click
        MP4_P_BITRATE_VALUE.Text = MP4_P_BITRATE_SELECTION()
    End Sub
    Private Sub MP4_P_FILTER_Click(sender As Object, e As RoutedEventArgs) Handles MP4_P_FILTER.Click
        MP4_P_FILTER_VALUE.Text = MP4_P_FILTER_SELECTION()
    End Sub

    ''' <summary>
    ''' MP4 primary repeats the MKV primary cascade; none of the Update or ReUpdate functions takes
    ''' the container as input, so both profiles offer the same choices.
    ''' </summary>
    Private Function MP4_P_CODEC_SELECTION() As String
        Profiles_MP4_P_Codec = UpdateProfileCodec(Profiles_MP4_P_Codec, False)
        Profiles_MP4_P_Channels = ReUpdateProfileChannels(Profiles_MP4_P_Codec)
        Profiles_MP4_P_Bitrate = ReUpdateProfileBitrate(Profiles_MP4_P_Codec, Profiles_MP4_P_Channels)
        Profiles_MP4_P_Filter = ReUpdateProfileFilter(Profiles_MP4_P_Codec)
        MP4_P_CHANNELS_VALUE.Text = DisplayChannels(Profiles_MP4_P_Channels)
        MP4_P_BITRATE_VALUE.Text = DisplayBitrate(Profiles_MP4_P_Bitrate)
        MP4_P_FILTER_VALUE.Text = DisplayFilter(Profiles_MP4_P_Filter)
        My.Settings.MP4_P_CODEC = Profiles_MP4_P_Codec
        My.Settings.MP4_P_CHANNELS = Profiles_MP4_P_Channels
        My.Settings.MP4_P_BITRATE = Profiles_MP4_P_Bitrate
        My.Settings.MP4_P_FILTER = Profiles_MP4_P_Filter
        My.Settings.Save()
        Return DisplayCodec(Profiles_MP4_P_Codec)
    End Function
    ''' <summary>
    ''' Resets MP4 primary bitrate and filter after the channel step, exactly as for MKV.
    ''' </summary>
    Private Function MP4_P_CHANNELS_SELECTION() As String
        Profiles_MP4_P_Channels = UpdateProfileChannels(Profiles_MP4_P_Codec, Profiles_MP4_P_Channels, False)
        Profiles_MP4_P_Bitrate = ReUpdateProfileBitrate(Profiles_MP4_P_Codec, Profiles_MP4_P_Channels)
        Profiles_MP4_P_Filter = ReUpdateProfileFilter(Profiles_MP4_P_Codec)
        MP4_P_BITRATE_VALUE.Text = DisplayBitrate(Profiles_MP4_P_Bitrate)
        MP4_P_FILTER_VALUE.Text = DisplayFilter(Profiles_MP4_P_Filter)
        My.Settings.MP4_P_CHANNELS = Profiles_MP4_P_Channels
        My.Settings.MP4_P_BITRATE = Profiles_MP4_P_Bitrate
        My.Settings.MP4_P_FILTER = Profiles_MP4_P_Filter
        My.Settings.Save()
        Return DisplayChannels(Profiles_MP4_P_Channels)
    End Function
    ''' <summary>
    ''' Steps MP4 primary bitrate within the cycle for its codec and channels and saves only that
    ''' setting.
    ''' </summary>
    Public Function MP4_P_BITRATE_SELECTION() As String
        Profiles_MP4_P_Bitrate = UpdateProfileBitrate(Profiles_MP4_P_Codec, Profiles_MP4_P_Channels, Profiles_MP4_P_Bitrate)
        My.Settings.MP4_P_BITRATE = Profiles_MP4_P_Bitrate
        My.Settings.Save()
        Return DisplayBitrate(Profiles_MP4_P_Bitrate)
    End Function
    ''' <summary>
    ''' Steps MP4 primary filter and saves only that setting.
    ''' </summary>
    Public Function MP4_P_FILTER_SELECTION() As String
        Profiles_MP4_P_Filter = UpdateProfileFilter(Profiles_MP4_P_Codec, Profiles_MP4_P_Channels, Profiles_MP4_P_Filter)
        My.Settings.MP4_P_FILTER = Profiles_MP4_P_Filter
        My.Settings.Save()
        Return DisplayFilter(Profiles_MP4_P_Filter)
    End Function

    ' MP4 - SURROUND TRACK
    Private Sub MP4_S_CODEC_Click(sender As Object, e As RoutedEventArgs) Handles MP4_S_CODEC.Click
        ' MP4 surround wiring mirrors MKV surround.
        MP4_S_CODEC_VALUE.Text = MP4_S_CODEC_SELECTION()
    End Sub
    Private Sub MP4_S_CHANNELS_Click(sender As Object, e As RoutedEventArgs) Handles MP4_S_CHANNELS.Click
        MP4_S_CHANNELS_VALUE.Text = MP4_S_CHANNELS_SELECTION()
    End Sub
    Private Sub MP4_S_BPS_Click(sender As Object, e As RoutedEventArgs) Handles MP4_S_BITRATE.Click
        MP4_S_BITRATE_VALUE.Text = MP4_S_BITRATE_SELECTION()
    End Sub
    Private Sub MP4_S_FILTER_Click(sender As Object, e As RoutedEventArgs) Handles MP4_S_FILTER.Click
        MP4_S_FILTER_VALUE.Text = MP4_S_FILTER_SELECTION()
    End Sub

    ''' <summary>
    ''' MP4 surround codec cascade, not fallback, so AC3 and COPY are reachable.
    ''' </summary>
    Private Function MP4_S_CODEC_SELECTION() As String
        Profiles_MP4_S_Codec = UpdateProfileCodec(Profiles_MP4_S_Codec, False)
        Profiles_MP4_S_Channels = ReUpdateProfileChannels(Profiles_MP4_S_Codec)
        Profiles_MP4_S_Bitrate = ReUpdateProfileBitrate(Profiles_MP4_S_Codec, Profiles_MP4_S_Channels)
        Profiles_MP4_S_Filter = ReUpdateProfileFilter(Profiles_MP4_S_Codec)
        MP4_S_CHANNELS_VALUE.Text = DisplayChannels(Profiles_MP4_S_Channels)
        MP4_S_BITRATE_VALUE.Text = DisplayBitrate(Profiles_MP4_S_Bitrate)
        MP4_S_FILTER_VALUE.Text = DisplayFilter(Profiles_MP4_S_Filter)
        My.Settings.MP4_S_CODEC = Profiles_MP4_S_Codec
        My.Settings.MP4_S_CHANNELS = Profiles_MP4_S_Channels
        My.Settings.MP4_S_BITRATE = Profiles_MP4_S_Bitrate
        My.Settings.MP4_S_FILTER = Profiles_MP4_S_Filter
        My.Settings.Save()
        Return DisplayCodec(Profiles_MP4_S_Codec)
    End Function
    ''' <summary>
    ''' Resets MP4 surround bitrate and filter after the channel step.
    ''' </summary>
    Private Function MP4_S_CHANNELS_SELECTION() As String
        Profiles_MP4_S_Channels = UpdateProfileChannels(Profiles_MP4_S_Codec, Profiles_MP4_S_Channels, False)
        Profiles_MP4_S_Bitrate = ReUpdateProfileBitrate(Profiles_MP4_S_Codec, Profiles_MP4_S_Channels)
        Profiles_MP4_S_Filter = ReUpdateProfileFilter(Profiles_MP4_S_Codec)
        MP4_S_BITRATE_VALUE.Text = DisplayBitrate(Profiles_MP4_S_Bitrate)
        MP4_S_FILTER_VALUE.Text = DisplayFilter(Profiles_MP4_S_Filter)
        My.Settings.MP4_S_CHANNELS = Profiles_MP4_S_Channels
        My.Settings.MP4_S_BITRATE = Profiles_MP4_S_Bitrate
        My.Settings.MP4_S_FILTER = Profiles_MP4_S_Filter
        My.Settings.Save()
        Return DisplayChannels(Profiles_MP4_S_Channels)
    End Function
    ''' <summary>
    ''' Steps MP4 surround bitrate and saves only that setting.
    ''' </summary>
    Public Function MP4_S_BITRATE_SELECTION() As String
        Profiles_MP4_S_Bitrate = UpdateProfileBitrate(Profiles_MP4_S_Codec, Profiles_MP4_S_Channels, Profiles_MP4_S_Bitrate)
        My.Settings.MP4_S_BITRATE = Profiles_MP4_S_Bitrate
        My.Settings.Save()
        Return DisplayBitrate(Profiles_MP4_S_Bitrate)
    End Function
    ''' <summary>
    ''' Steps MP4 surround filter and saves only that setting.
    ''' </summary>
    Public Function MP4_S_FILTER_SELECTION() As String
        Profiles_MP4_S_Filter = UpdateProfileFilter(Profiles_MP4_S_Codec, Profiles_MP4_S_Channels, Profiles_MP4_S_Filter)
        My.Settings.MP4_S_FILTER = Profiles_MP4_S_Filter
        My.Settings.Save()
        Return DisplayFilter(Profiles_MP4_S_Filter)
    End Function

    ' MP4 - FALLBACK TRACK
    Private Sub MP4_F_CODEC_Click(sender As Object, e As RoutedEventArgs) Handles MP4_F_CODEC.Click
        ' MP4 fallback wiring mirrors MKV fallback.
        MP4_F_CODEC_VALUE.Text = MP4_F_CODEC_SELECTION()
    End Sub
    Private Sub MP4_F_CHANNELS_Click(sender As Object, e As RoutedEventArgs) Handles MP4_F_CHANNELS.Click
        MP4_F_CHANNELS_VALUE.Text = MP4_F_CHANNELS_SELECTION()
    End Sub
    Private Sub MP4_F_BPS_Click(sender As Object, e As RoutedEventArgs) Handles MP4_F_BITRATE.Click
        MP4_F_BITRATE_VALUE.Text = MP4_F_BITRATE_SELECTION()
    End Sub
    Private Sub MP4_F_FILTER_Click(sender As Object, e As RoutedEventArgs) Handles MP4_F_FILTER.Click
        MP4_F_FILTER_VALUE.Text = MP4_F_FILTER_SELECTION()
    End Sub

    ''' <summary>
    ''' IsFallback True keeps MP4 fallback clicks to AAC and MP3, with the same resets as the MKV
    ''' fallback track.
    ''' </summary>
    Private Function MP4_F_CODEC_SELECTION() As String
        Profiles_MP4_F_Codec = UpdateProfileCodec(Profiles_MP4_F_Codec, True)
        Profiles_MP4_F_Channels = ReUpdateProfileChannels(Profiles_MP4_F_Codec)
        Profiles_MP4_F_Bitrate = ReUpdateProfileBitrate(Profiles_MP4_F_Codec, Profiles_MP4_F_Channels)
        Profiles_MP4_F_Filter = ReUpdateProfileFilter(Profiles_MP4_F_Codec)
        MP4_F_CHANNELS_VALUE.Text = DisplayChannels(Profiles_MP4_F_Channels)
        MP4_F_BITRATE_VALUE.Text = DisplayBitrate(Profiles_MP4_F_Bitrate)
        MP4_F_FILTER_VALUE.Text = DisplayFilter(Profiles_MP4_F_Filter)
        My.Settings.MP4_F_CODEC = Profiles_MP4_F_Codec
        My.Settings.MP4_F_CHANNELS = Profiles_MP4_F_Channels
        My.Settings.MP4_F_BITRATE = Profiles_MP4_F_Bitrate
        My.Settings.MP4_F_FILTER = Profiles_MP4_F_Filter
        My.Settings.Save()
        Return DisplayCodec(Profiles_MP4_F_Codec)
    End Function
    ''' <summary>
    ''' Always CH20 for the fallback track, with bitrate and filter reset to their CH20 defaults.
    ''' </summary>
    Private Function MP4_F_CHANNELS_SELECTION() As String
        Profiles_MP4_F_Channels = UpdateProfileChannels(Profiles_MP4_F_Codec, Profiles_MP4_F_Channels, True)
        Profiles_MP4_F_Bitrate = ReUpdateProfileBitrate(Profiles_MP4_F_Codec, Profiles_MP4_F_Channels)
        Profiles_MP4_F_Filter = ReUpdateProfileFilter(Profiles_MP4_F_Codec)
        MP4_F_BITRATE_VALUE.Text = DisplayBitrate(Profiles_MP4_F_Bitrate)
        MP4_F_FILTER_VALUE.Text = DisplayFilter(Profiles_MP4_F_Filter)
        My.Settings.MP4_F_CHANNELS = Profiles_MP4_F_Channels
        My.Settings.MP4_F_BITRATE = Profiles_MP4_F_Bitrate
        My.Settings.MP4_F_FILTER = Profiles_MP4_F_Filter
        My.Settings.Save()
        Return DisplayChannels(Profiles_MP4_F_Channels)
    End Function
    ''' <summary>
    ''' Steps MP4 fallback bitrate and saves only that setting.
    ''' </summary>
    Public Function MP4_F_BITRATE_SELECTION() As String
        Profiles_MP4_F_Bitrate = UpdateProfileBitrate(Profiles_MP4_F_Codec, Profiles_MP4_F_Channels, Profiles_MP4_F_Bitrate)
        My.Settings.MP4_F_BITRATE = Profiles_MP4_F_Bitrate
        My.Settings.Save()
        Return DisplayBitrate(Profiles_MP4_F_Bitrate)
    End Function
    ''' <summary>
    ''' Steps MP4 fallback filter and saves only that setting.
    ''' </summary>
    Public Function MP4_F_FILTER_SELECTION() As String
        Profiles_MP4_F_Filter = UpdateProfileFilter(Profiles_MP4_F_Codec, Profiles_MP4_F_Channels, Profiles_MP4_F_Filter)
        My.Settings.MP4_F_FILTER = Profiles_MP4_F_Filter
        My.Settings.Save()
        Return DisplayFilter(Profiles_MP4_F_Filter)
    End Function

#End Region

#Region "UPDATE PROFILE SELECTION"

    ''' <summary>
    ''' Maps the current codec to the next one in a fixed cycle. The normal order is AC3, AAC, MP3,
    ''' COPY and back to AC3; the fallback order only alternates AAC and MP3.
    ''' </summary>
    Private Function UpdateProfileCodec(ByVal CurrentCodec As CODEC, ByVal IsFallback As Boolean) As CODEC
        Select Case IsFallback
            Case True
                Select Case CurrentCodec
                    Case CODEC.AAC
                        Return CODEC.MP3
                    Case CODEC.MP3
                        Return CODEC.AAC
                    ' AC3, COPY or any undeclared value enters the fallback cycle at AAC.
                    Case Else
                        Return CODEC.AAC
                End Select
            Case Else
                Select Case CurrentCodec
                    Case CODEC.AC3
                        Return CODEC.AAC
                    Case CODEC.AAC
                        Return CODEC.MP3
                    Case CODEC.MP3
                        Return CODEC.COPY
                    Case CODEC.COPY
                        Return CODEC.AC3
                    ' Reached only by a value outside the four members, which restarts at AAC.
                    Case Else
                        Return CODEC.AAC
                End Select
        End Select
    End Function
    ''' <summary>
    ''' Fallback tracks are pinned to CH20 whatever the codec or current channels.
    ''' </summary>
    Private Function UpdateProfileChannels(ByVal CurrentCodec As CODEC, ByVal CurrentChannels As CHANNELS, ByVal IsFallback As Boolean) As CHANNELS
        Select Case IsFallback
            Case True
                Return CHANNELS.CH20
            Case Else
                ' MP3 and COPY each have a single channel choice, so they return before the toggle
                ' below.
                Select Case CurrentCodec
                    Case CODEC.MP3
                        Return CHANNELS.CH20
                    Case CODEC.COPY
                        Return CHANNELS.COPY
                End Select
                ' AC3 and AAC toggle CH51 and CH20; a CHANNELS.COPY value with either codec falls
                ' through to CH20 at the end.
                Select Case CurrentChannels
                    Case CHANNELS.CH51
                        Return CHANNELS.CH20
                    Case CHANNELS.CH20
                        Return CHANNELS.CH51
                End Select
                Return CHANNELS.CH20
        End Select
    End Function
    ''' <summary>
    ''' Each codec and channel pair has its own closed cycle, and any bitrate outside it enters at
    ''' the default ReUpdateProfileBitrate gives: AC3 with CH51 K448, AC3 otherwise K224, AAC with
    ''' CH51 K256, AAC otherwise K128, MP3 K160.
    ''' </summary>
    Private Function UpdateProfileBitrate(ByVal CurrentCodec As CODEC, ByVal CurrentChannels As CHANNELS, ByVal CurrentBitrate As BITRATE) As BITRATE
        Select Case CurrentCodec
            Case CODEC.AC3
                ' Any channel value other than CH51, including CH20 and COPY, takes the second AC3
                ' cycle, K256, K224, K192.
                Select Case CurrentChannels
                    Case CHANNELS.CH51
                        ' Example: K640 gives K448, then K384, then K640 again.
                        Select Case CurrentBitrate
                            Case BITRATE.K640
                                Return BITRATE.K448
                            Case BITRATE.K448
                                Return BITRATE.K384
                            Case BITRATE.K384
                                Return BITRATE.K640
                            Case Else
                                Return BITRATE.K448
                        End Select
                    Case Else
                        Select Case CurrentBitrate
                            Case BITRATE.K256
                                Return BITRATE.K224
                            Case BITRATE.K224
                                Return BITRATE.K192
                            Case BITRATE.K192
                                Return BITRATE.K256
                            Case Else
                                Return BITRATE.K224
                        End Select
                End Select
            Case CODEC.AAC
                ' The AAC CH51 cycle is K384, K320, K256, K224, four steps before it repeats.
                Select Case CurrentChannels
                    Case CHANNELS.CH51
                        Select Case CurrentBitrate
                            Case BITRATE.K384
                                Return BITRATE.K320
                            Case BITRATE.K320
                                Return BITRATE.K256
                            Case BITRATE.K256
                                Return BITRATE.K224
                            Case BITRATE.K224
                                Return BITRATE.K384
                            Case Else
                                Return BITRATE.K256
                        End Select
                    Case Else
                        ' The AAC cycle for other channels is K192, K160, K128, K096, then back to
                        ' K192.
                        Select Case CurrentBitrate
                            Case BITRATE.K192
                                Return BITRATE.K160
                            Case BITRATE.K160
                                Return BITRATE.K128
                            Case BITRATE.K128
                                Return BITRATE.K096
                            Case BITRATE.K096
                                Return BITRATE.K192
                            Case Else
                                Return BITRATE.K128
                        End Select
                End Select
            ' MP3 ignores channels entirely; its cycle is K192, K160, K128.
            Case CODEC.MP3
                Select Case CurrentBitrate
                    Case BITRATE.K192
                        Return BITRATE.K160
                    Case BITRATE.K160
                        Return BITRATE.K128
                    Case BITRATE.K128
                        Return BITRATE.K192
                    Case Else
                        Return BITRATE.K160
                End Select
            ' CODEC.COPY, or any undeclared codec value, always yields BITRATE.COPY.
            Case Else
                Return BITRATE.COPY
        End Select
    End Function
    ''' <summary>
    ''' Steps the filter through NONE, NORMALISE and DAN where the codec allows it. AC3 and AAC with
    ''' CH51 are forced to NONE and COPY forces FILTER.COPY, so the current filter is read only for
    ''' MP3 and for AAC with other channels.
    ''' </summary>
    Private Function UpdateProfileFilter(ByVal CurrentCodec As CODEC, ByVal CurrentChannels As CHANNELS, ByVal CurrentFilter As FILTER) As FILTER
        Select Case CurrentCodec
            Case CODEC.AC3
                Return FILTER.NONE
            Case CODEC.AAC
                Select Case CurrentChannels
                    Case CHANNELS.CH51
                        Return FILTER.NONE
                    Case Else
                        ' A FILTER.COPY left from an earlier COPY codec restarts at NONE through
                        ' Case Else.
                        Select Case CurrentFilter
                            Case FILTER.NONE
                                Return FILTER.NORMALISE
                            Case FILTER.NORMALISE
                                Return FILTER.DAN
                            Case FILTER.DAN
                                Return FILTER.NONE
                            Case Else
                                Return FILTER.NONE
                        End Select
                End Select
            Case CODEC.MP3
                ' MP3 uses the same three-step cycle without checking channels.
                Select Case CurrentFilter
                    Case FILTER.NONE
                        Return FILTER.NORMALISE
                    Case FILTER.NORMALISE
                        Return FILTER.DAN
                    Case FILTER.DAN
                        Return FILTER.NONE
                    Case Else
                        Return FILTER.NONE
                End Select
            Case Else
                Return FILTER.COPY
        End Select
    End Function
    ''' <summary>
    ''' Default channels right after a codec change. Fallback codec clicks produce only AAC or MP3,
    ''' so the fallback track always lands on CH20 here.
    ''' </summary>
    Private Function ReUpdateProfileChannels(ByVal CurrentCodec As CODEC) As CHANNELS
        Select Case CurrentCodec
            Case CODEC.AC3
                Return CHANNELS.CH51
            Case CODEC.COPY
                Return CHANNELS.COPY
            Case Else
                Return CHANNELS.CH20
        End Select
    End Function
    ''' <summary>
    ''' Default bitrate for a codec and channel pair. Each value is also a member of the matching
    ''' cycle in UpdateProfileBitrate, so the next bitrate click moves to a neighbour in that cycle.
    ''' </summary>
    Private Function ReUpdateProfileBitrate(ByVal CurrentCodec As CODEC, ByVal CurrentChannels As CHANNELS) As BITRATE
        Select Case CurrentCodec
            Case CODEC.AC3
                Select Case CurrentChannels
                    Case CHANNELS.CH51
                        Return BITRATE.K448
                    Case Else
                        Return BITRATE.K224
                End Select
            Case CODEC.AAC
                Select Case CurrentChannels
                    Case CHANNELS.CH51
                        Return BITRATE.K256
                    Case Else
                        Return BITRATE.K128
                End Select
            Case CODEC.MP3
                Return BITRATE.K160
            Case Else
                Return BITRATE.COPY
        End Select
    End Function
    ''' <summary>
    ''' The filter resets to NONE for every codec except COPY, even where NORMALISE or DAN is
    ''' allowed, so any codec or channel click discards the chosen filter.
    ''' </summary>
    Private Function ReUpdateProfileFilter(ByVal CurrentCodec As CODEC) As FILTER
        Select Case CurrentCodec
            Case CODEC.COPY
                Return FILTER.COPY
            Case Else
                Return FILTER.NONE
        End Select
    End Function

#End Region

#Region "BUTTON EXIT"

    ''' <summary>
    ''' No Save is needed when closing, because every selection function saved its change already.
    ''' </summary>
    Private Sub BUTTON_EXIT_Click(sender As Object, e As RoutedEventArgs) Handles BUTTON_EXIT.Click
        ' LISTBOX_JOBS on the main window is made visible only when UCT is not loaded;
        ' UCT.LISTBOX_TRACKS is made visible in every case.
        If UCT.IsLoaded = False Then
            CType(Application.Current.MainWindow, MainWindow).LISTBOX_JOBS.Visibility = Visibility.Visible
        End If
        UCT.LISTBOX_TRACKS.Visibility = Visibility.Visible
        ' Removal comes last, after the visibility changes; the property values then live only in
        ' this instance and in My.Settings.
        CType(Application.Current.MainWindow, MainWindow).BODY.Children.Remove(Me)
    End Sub

#End Region

End Class
