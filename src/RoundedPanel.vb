''' <summary>
''' A panel whose Region is rebuilt on each paint from a rounded rectangle of its current size;
''' setting CornerRadius invalidates the panel so the new shape takes effect on the next paint.
''' </summary>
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
        Using gp As New Drawing2D.GraphicsPath
            gp.AddRoundedRectangle(New Rectangle(0, 0, Width, Height), _cornerRadius)
            Dim oldRegion As Region = Me.Region
            Me.Region = New Region(gp)
            If oldRegion IsNot Nothing Then oldRegion.Dispose()
        End Using
        MyBase.OnPaint(e)
    End Sub

End Class
