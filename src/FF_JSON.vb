' Plain property classes that give deserialised media-probe JSON its shape. The root holds one
' format object and a list of streams, and the nested classes carry tags and dispositions. There
' is no logic here; the checks in the message window refer to values read from this shape.
Imports System.Collections.Generic

''' <summary>
''' Property names stay lowercase and snake_case so they line up with the JSON keys as written.
''' </summary>
Public Class FF_JSON
    Public Property format As Format
    Public Property streams As List(Of Stream)
End Class
Public Class Format
    Public Property nb_streams As Integer
    Public Property nb_programs As Integer
    Public Property format_name As String
    Public Property format_long_name As String
    ''' <summary>
    ''' Duration and size are kept as strings, so callers must parse them before doing arithmetic.
    ''' </summary>
    Public Property duration As String
    Public Property size As String
    Public Property tags As FTags
End Class
Public Class FTags
    Public Property title As String
    Public Property encoder As String
    Public Property creation_time As String
End Class
''' <summary>
''' One class covers video, audio and subtitle streams; which fields apply depends on codec_type.
''' </summary>
Public Class Stream
    Public Property index As Integer
    Public Property codec_name As String
    Public Property codec_long_name As String
    Public Property profile As String
    Public Property codec_type As String
    Public Property width As Integer
    Public Property height As Integer
    Public Property sample_aspect_ratio As String
    Public Property display_aspect_ratio As String
    Public Property level As Integer
    Public Property r_frame_rate As String
    Public Property bit_rate As String
    Public Property disposition As Disposition
    Public Property tags As Tags
    Public Property sample_rate As String
    Public Property channels As Integer
    Public Property channel_layout As String
End Class
Public Class Disposition
    ''' <summary>
    ''' The property name is bracketed because Default is a Visual Basic keyword.
    ''' </summary>
    Public Property [default] As Integer
    Public Property forced As Integer
End Class
Public Class Tags
    Public Property language As String
    Public Property title As String
End Class
