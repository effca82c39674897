''' <summary>
''' Declares a class with no members, handlers or state of its own.
''' </summary>
Public Class UC_TRACK_V

End Class
