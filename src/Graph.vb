''' <summary>
''' Draws onto a Graphics: the world window x1..x2 (left to right) and y1..y2 (bottom to top) is
''' mapped onto the pixel box that starts at left, top and ends at right, top + height.
''' </summary>
Public Class Graph3
    Protected g As Graphics
    Private Left, Bottom, Sx, Sy, X0, Y0, LastX, LastY As Double

    Sub New(ByVal g As Graphics, ByVal left As Double, ByVal top As Double, ByVal right As Double, ByVal height As Double, _
            ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double)
        Me.g = g
        Me.Left = left : Bottom = top + height : X0 = x1 : Y0 = y1
        ' A window of zero width or height puts everything on its left or bottom edge.
        If x2 <> x1 Then Sx = (right - left) / (x2 - x1)
        If y2 <> y1 Then Sy = height / (y2 - y1)
    End Sub

    Protected Function PX(ByVal x As Double) As Single
        Return CSng(Left + (x - X0) * Sx)
    End Function

    Protected Function PY(ByVal y As Double) As Single
        Return CSng(Bottom - (y - Y0) * Sy)
    End Function

    Sub DrawLine(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal cl As Color, ByVal w As Single)
        Using p As New Pen(cl, w)
            g.DrawLine(p, PX(x1), PY(y1), PX(x2), PY(y2))
        End Using
    End Sub

    Sub PutAPoint(ByVal x As Double, ByVal y As Double, ByVal cl As Color, ByVal w As Single)
        Using b As New SolidBrush(cl)
            g.FillRectangle(b, PX(x) - w / 2, PY(y) - w / 2, w, w)
        End Using
        LastX = x : LastY = y
    End Sub

    Sub DrawLineTo(ByVal x As Double, ByVal y As Double, ByVal cl As Color, ByVal w As Single)
        DrawLine(LastX, LastY, x, y, cl, w)
        LastX = x : LastY = y
    End Sub

    ' The horizontal axis along y = 0 and the vertical one along x = x1.
    Sub DrawAxis(ByVal x1 As Double, ByVal x2 As Double, ByVal y1 As Double, ByVal y2 As Double, ByVal cl As Color, ByVal w As Single, ByVal style As String)
        DrawLine(x1, 0, x2, 0, cl, w)
        DrawLine(x1, y1, x1, y2, cl, w)
    End Sub
End Class

''' <summary>
''' Draws into pic.Image, a Bitmap of the picture's size, so the drawing stays on repaint and
''' successive Graph objects on one picture add to one drawing. mx and my are the margins in
''' pixels left and right, and top and bottom. The picture is invalidated once here: it repaints
''' after the handler that draws has returned, so it shows the whole drawing.
''' </summary>
Public Class Graph
    Inherits Graph3

    Sub New(ByVal pic As PictureBox, ByVal x1 As Double, ByVal x2 As Double, ByVal y1 As Double, ByVal y2 As Double, ByVal mx As Single, ByVal my As Single)
        MyBase.New(Canvas(pic), mx, my, pic.Width - mx, pic.Height - 2 * my, x1, y1, x2, y2)
        pic.Invalidate()
    End Sub

    Private Shared Function Canvas(ByVal pic As PictureBox) As Graphics
        If pic.Image Is Nothing OrElse pic.Image.Size <> pic.Size Then
            pic.Image = New Bitmap(Math.Max(pic.Width, 1), Math.Max(pic.Height, 1))
        End If
        Return Graphics.FromImage(pic.Image)
    End Function

    Sub Clear(ByVal cl As Color)
        g.Clear(cl)
    End Sub

    Sub Line(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal cl As Color, ByVal w As Single)
        DrawLine(x1, y1, x2, y2, cl, w)
    End Sub

    Sub LineTo(ByVal x As Double, ByVal y As Double, ByVal cl As Color, ByVal w As Single)
        DrawLineTo(x, y, cl, w)
    End Sub

    Sub Axis(ByVal x1 As Double, ByVal x2 As Double, ByVal y1 As Double, ByVal y2 As Double, ByVal cl As Color, ByVal w As Single, ByVal style As String)
        DrawAxis(x1, x2, y1, y2, cl, w, style)
    End Sub

    ' s at (x, y), moved dx, dy pixels; align: T/M/B then L/C/R names the point of the text that sits there.
    Sub Drawtext(ByVal s As String, ByVal x As Double, ByVal y As Double, ByVal cl As Color, ByVal size As Single, ByVal align As String, ByVal dx As Single, ByVal dy As Single)
        Using f As New Font(FontFamily.GenericSansSerif, size), b As New SolidBrush(cl)
            Dim sz As SizeF = g.MeasureString(s, f)
            Dim ax As Single = PX(x) + dx, ay As Single = PY(y) + dy
            If Mid(align, 1, 1) = "M" Then ay -= sz.Height / 2
            If Mid(align, 1, 1) = "B" Then ay -= sz.Height
            If Mid(align, 2, 1) = "C" Then ax -= sz.Width / 2
            If Mid(align, 2, 1) = "R" Then ax -= sz.Width
            g.DrawString(s, f, b, ax, ay)
        End Using
    End Sub
End Class
