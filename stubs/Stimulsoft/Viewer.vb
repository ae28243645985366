' Stand-in for the Stimulsoft report engine: the viewer control, showing the rendered text pages.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Stimulsoft.Report.Viewer

    Public Class StiViewerControl
        Inherits UserControl
        Private ReadOnly Box As New TextBox With {.Multiline = True, .ReadOnly = True, .WordWrap = False, .ScrollBars = ScrollBars.Both,
            .Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 9), .BackColor = Color.White}
        Private _Report As Global.Stimulsoft.Report.StiReport

        Public Sub New()
            Controls.Add(Box)
        End Sub

        Public Property Report As Global.Stimulsoft.Report.StiReport
            Get
                Return _Report
            End Get
            Set(value As Global.Stimulsoft.Report.StiReport)
                ' Unlike the Stimulsoft viewer, which draws the rendered pages, this stub lists
                ' each page's text lines in one box.
                _Report = value
                Box.Clear()
                If value Is Nothing Then Return
                If value.Pages Is Nothing Then value.Render()
                Dim text As New System.Text.StringBuilder
                For p As Integer = 0 To value.Pages.Count - 1
                    If p > 0 Then text.AppendLine().AppendLine(New String("-"c, 80)).AppendLine()
                    For Each l As String In value.Pages(p)
                        text.AppendLine(l)
                    Next
                Next
                Box.Text = text.ToString()
                Box.Select(0, 0)
            End Set
        End Property
    End Class

End Namespace
