' Stand-in for the Stimulsoft report engine: PDF export of the rendered text pages (a plain PDF writer).
Imports System.IO
Imports System.Text

Namespace Stimulsoft.Report.Export

    Public Class StiPdfExportService

        ''' <summary> Writes the report's pages as an A4 PDF of text lines in the standard Courier font. </summary>
        Public Sub ExportPdf(report As Global.Stimulsoft.Report.StiReport, stream As Stream)
            ' Unlike Stimulsoft, whose PDF export reproduces the designed pages with their fonts,
            ' images and colours, this writes only the rendered text lines in Courier.
            If report.Pages Is Nothing Then report.Render()
            Dim pages As List(Of List(Of String)) = report.Pages
            Dim widest As Integer = Math.Max(1, pages.SelectMany(Function(p) p).Select(Function(l) l.Length).DefaultIfEmpty(1).Max())
            ' A4 is 595 x 842 points; Courier is 0.6 of its size wide; 36 points of margin all round.
            Dim size As Double = Math.Max(4, Math.Min(10, 523 / (0.6 * widest)))
            ' The font shrinks, down to 4 points, so that the widest line and 60 lines fit the
            ' page; Stimulsoft keeps the font sizes the template sets.
            size = Math.Min(size, 770 / (Global.Stimulsoft.Report.StiReport.LinesPerPage * 1.2))
            Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture

            Dim pdf As New MemoryStream
            Dim offsets As New List(Of Long)
            Dim write = Sub(s As String)
                            Dim b As Byte() = Latin1(s)
                            pdf.Write(b, 0, b.Length)
                        End Sub
            Dim obj = Sub(s As String)
                          offsets.Add(pdf.Position)
                          write(offsets.Count & " 0 obj" & vbLf & s & vbLf & "endobj" & vbLf)
                      End Sub

            write("%PDF-1.4" & vbLf)
            obj("<< /Type /Catalog /Pages 2 0 R >>")
            Dim kids As String = String.Join(" ", Enumerable.Range(0, pages.Count).Select(Function(i) (4 + 2 * i) & " 0 R"))
            obj("<< /Type /Pages /Kids [" & kids & "] /Count " & pages.Count & " >>")
            obj("<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>")
            For i As Integer = 0 To pages.Count - 1
                obj("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 3 0 R >> >> /Contents " & (5 + 2 * i) & " 0 R >>")
                Dim content As New StringBuilder
                content.Append("BT /F1 ").Append(size.ToString("0.##", inv)).Append(" Tf ").Append((size * 1.2).ToString("0.##", inv)).Append(" TL 36 806 Td" & vbLf)
                For Each l As String In pages(i)
                    content.Append("(").Append(Escape(l)).Append(") Tj T*" & vbLf)
                Next
                content.Append("ET")
                obj("<< /Length " & Latin1(content.ToString()).Length & " >>" & vbLf & "stream" & vbLf & content.ToString() & vbLf & "endstream")
            Next
            Dim xref As Long = pdf.Position
            write("xref" & vbLf & "0 " & (offsets.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
            For Each o As Long In offsets
                write(o.ToString("0000000000") & " 00000 n " & vbLf)
            Next
            write("trailer" & vbLf & "<< /Size " & (offsets.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            pdf.WriteTo(stream)
        End Sub

        Private Shared Function Escape(s As String) As String
            Return s.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)").Replace(vbTab, " ")
        End Function

        ' Characters beyond Latin-1 have no place in the standard font's encoding and become "?".
        Private Shared Function Latin1(s As String) As Byte()
            Return s.Select(Function(c) If(AscW(c) < 256, CByte(AscW(c)), CByte(AscW("?"c)))).ToArray()
        End Function

    End Class

End Namespace
