''' <summary>
''' All controls and layout live in the designer-generated partial class.
''' </summary>
Public Class UC_ENCODE

End Class
