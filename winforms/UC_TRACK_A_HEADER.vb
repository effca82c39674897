''' <summary>
''' Declares a class whose body adds no fields, methods or event handlers.
''' </summary>
Public Class UC_TRACK_A_HEADER

End Class
