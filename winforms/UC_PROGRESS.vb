''' <summary>
''' Paints a circular progress ring with a centred percentage label each time the control repaints.
''' The Paint handler passes Percent and Ink to the drawing routine, which draws the done part of
''' the ring in Ink, the rest in a fixed dark colour, and then the text.
''' </summary>
Public Class UC_PROGRESS
    Public Property Percent As Integer
    Public Property Ink As Color

    Private Sub UC_PROGRESS_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        'Custom Draw
        PROGRESS_DRAW(e.Graphics, New Rectangle(2, 6, 53, 53), Percent, Ink)
    End Sub

    Private Sub PROGRESS_DRAW(g As Graphics, rect As Rectangle, percentage As Single, ink As Color)
        ' Each percent is 3.6 degrees, so 25 gives a 90-degree arc starting at twelve o'clock
        ' (-90), and the dark arc covers the remaining 270.
        Dim arc As Single = 3.6 * percentage
        Dim inverse As Single = 360 - arc
        Using pen1 As Pen = New Pen(ink, 4)
            Using pen2 As Pen = New Pen(Color.FromArgb(40, 48, 56), 4)
                g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                g.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
                g.DrawArc(pen1, rect, -90, arc)
                g.DrawArc(pen2, rect, arc - 90, inverse)
            End Using
        End Using

        'Draw text
        Using f As Font = New Font(Font.FontFamily, 8.25)
            Dim txt As String = percentage.ToString & "%"
            Dim txtsiz = g.MeasureString(txt, f)
            Dim txtloc = New Point(rect.Left + 2 + rect.Width / 2 - txtsiz.Width / 2, rect.Top + 1 + rect.Height / 2 - txtsiz.Height / 2)
            ' The text is grey only when Ink equals Color.Gray; otherwise it is steel blue.
            If ink = Color.Gray Then g.DrawString(txt, f, Brushes.Gray, txtloc) Else g.DrawString(txt, f, Brushes.SteelBlue, txtloc)
        End Using
    End Sub
End Class
