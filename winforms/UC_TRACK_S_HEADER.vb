''' <summary>
''' Declares a class with an empty body, so it holds no state or behaviour here.
''' </summary>
Public Class UC_TRACK_S_HEADER

End Class
