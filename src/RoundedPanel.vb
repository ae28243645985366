Public Class RoundedPanel
    Inherits Panel

    Private _cornerRadius As Integer = 6

    Public Property CornerRadius As Integer
        Get
            Return _cornerRadius
        End Get
        Set(value As Integer)
            _cornerRadius = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim gp As New Drawing2D.GraphicsPath
        ' The region is rebuilt on every paint, so a resize or new radius reshapes the panel.
        gp.AddRoundedRectangle(New Rectangle(0, 0, Width, Height), _cornerRadius)
        Me.Region = New Region(gp)
        MyBase.OnPaint(e)
    End Sub

End Class
