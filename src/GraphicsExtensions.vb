Friend Module GraphicsExtensions
  <System.Runtime.CompilerServices.Extension>
  Public Sub AddRoundedRectangle(ByVal path As Drawing2D.GraphicsPath, ByVal r As Rectangle, ByVal d As Integer)
    Dim x As Integer = r.X
    Dim y As Integer = r.Y
    Dim w As Integer = r.Width
    Dim h As Integer = r.Height
    ' The radius is capped at half of each side so opposite arcs never overlap: d=20 on a 30-high
    ' rectangle gives dy=15.
    Dim dx As Integer = CInt(Math.Min(d, w \ 2))
    Dim dy As Integer = CInt(Math.Min(d, h \ 2))
    '  upper left corner Arc curve.
    path.AddArc(x, y, 2 * dx, 2 * dy, 180, 90)

    '  upper right corner Arc curve.
    path.AddArc(x + w - 2 * dx, y, 2 * dx, 2 * dy, 270, 90)

    '  lower-right corner Arc curve.
    path.AddArc(x + w - 2 * dx, y + h - 2 * dy, 2 * dx, 2 * dy, 0, 90)

    '  lower-left corner Arc curve.
    path.AddArc(x, y + h - 2 * dy, 2 * dx, 2 * dy, 90, 90)

    path.CloseFigure()
  End Sub
End Module
