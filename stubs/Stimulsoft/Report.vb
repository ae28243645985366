' Stand-in for the Stimulsoft report engine: the report (template loading, plain text layout, printing).
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports Stimulsoft.Base.Drawing
Imports Stimulsoft.Report.Components
Imports Stimulsoft.Report.Dictionary

Namespace Stimulsoft.Report

    Public Class StiReport
        Public ReadOnly Property Dictionary As New StiDictionary
        Public ReadOnly Property Styles As New StiStylesCollection
        Public Property PrinterSettings As PrinterSettings
        Public Property ReportAuthor As String = ""
        Public Property ReportDescription As String = ""
        Public Property ReportName As String = ""

        Friend Const LinesPerPage As Integer = 60
        Friend Const MmPerLine As Double = 5
        Private Const MaxColumnWidth As Integer = 40
        Private ReadOnly Bands As New List(Of StiBand)
        ' The rendered report: pages of text lines.
        Friend Pages As List(Of List(Of String))

        ''' <summary> Reads a template: its name, databases, data sources and bands of texts and images. </summary>
        Public Function Load(path As String) As StiReport
            Dim root As XElement = XDocument.Load(path).Root
            Bands.Clear()
            Dictionary.Databases.Clear()
            Dictionary.DataSources.Clear()
            Pages = Nothing
            ReportName = Attr(root, "Name")
            For Each e As XElement In root.Elements("Database")
                Dictionary.Databases.Add(New StiSqlDatabase With {.Name = Attr(e, "Name"), .ConnectionString = Attr(e, "ConnectionString")})
            Next
            For Each e As XElement In root.Elements("DataSource")
                Dim ds As New StiDataSource With {.Name = Attr(e, "Name"), .Database = Attr(e, "Database"), .Table = Attr(e, "Table")}
                If ds.Table = "" Then ds.Table = ds.Name
                ds.Columns.AddRange(Attr(e, "Columns").Split({","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(c) c.Trim()))
                Dictionary.DataSources.Add(ds)
            Next
            For Each e As XElement In root.Elements("Band")
                Dim b As New StiBand With {.Name = Attr(e, "Name"), .Kind = Attr(e, "Kind", "Data"), .DataSource = Attr(e, "DataSource"),
                    .Lines = Attr(e, "Lines") = "true", .CanShrink = Attr(e, "CanShrink", "true") = "true"}
                For Each c As XElement In e.Elements()
                    If c.Name.LocalName = "Text" Then
                        Dim t As New StiText With {.Name = Attr(c, "Name"), .Text = New StiExpression(c.Value), .Locked = Attr(c, "Locked") = "true"}
                        t.Expressions.Add(t.Text)
                        Dim rgb As String() = Attr(c, "Brush").Split(","c)
                        If rgb.Length = 3 Then t.Brush = New StiSolidBrush With {.Color = Color.FromArgb(CInt(rgb(0)), CInt(rgb(1)), CInt(rgb(2)))}
                        b.Components.Add(t)
                    ElseIf c.Name.LocalName = "Image" Then
                        b.Components.Add(New StiImage With {.Name = Attr(c, "Name"), .File = Attr(c, "File")})
                    End If
                Next
                b.Height = Double.Parse(Attr(e, "Height", (b.Components.Count * MmPerLine).ToString(CultureInfo.InvariantCulture)), CultureInfo.InvariantCulture)
                Bands.Add(b)
            Next
            Return Me
        End Function

        Private Shared Function Attr(e As XElement, name As String, Optional def As String = "") As String
            Dim a As XAttribute = e.Attribute(name)
            Return If(a Is Nothing, def, a.Value)
        End Function

        Public Function GetComponents() As StiComponentsCollection
            Dim all As New StiComponentsCollection
            For Each b As StiBand In Bands
                all.Add(b)
                all.AddRange(b.GetComponents())
            Next
            Return all
        End Function

        Public Function GetComponentByName(name As String) As StiComponent
            Return GetComponents().FirstOrDefault(Function(c) c.Name = name)
        End Function

        ''' <summary> Reads the data sources from their databases and lays the report out as text pages. </summary>
        Public Sub Render(Optional showProgress As Boolean = True)
            ' The showProgress argument is ignored, so no progress window appears, whereas
            ' Stimulsoft can show one while rendering.
            For Each ds As StiDataSource In Dictionary.DataSources
                Dim db As StiSqlDatabase = Dictionary.Databases.OfType(Of StiSqlDatabase).FirstOrDefault(Function(d) d.Name = ds.Database)
                If db Is Nothing Then Throw New InvalidOperationException("The data source '" & ds.Name & "' names no database of the report.")
                ds.Fill(db)
            Next

            Dim widths As New Dictionary(Of String, Integer())
            For Each b As StiBand In Bands
                If b.Kind = "Data" AndAlso Not b.Lines AndAlso b.DataSource <> "" Then widths(b.DataSource) = ColumnWidths(b)
            Next

            Dim top As New List(Of String), bottom As New List(Of String), body As New List(Of String)
            For Each b As StiBand In Bands.Where(Function(x) x.Enabled)
                Dim lines As New List(Of String)
                Dim w As Integer() = Nothing
                widths.TryGetValue(b.DataSource, w)
                Dim ds As StiDataSource = FindSource(b.DataSource)
                If b.Kind = "Data" AndAlso ds IsNot Nothing Then
                    For Each r As DataRow In ds.Data.Rows
                        lines.AddRange(BandLines(b, r, w))
                        If b.Lines AndAlso b.Components.Count > 1 Then lines.Add("")
                    Next
                Else
                    lines.AddRange(BandLines(b, Nothing, w))
                End If
                If Not b.CanShrink Then
                    While lines.Count < Math.Ceiling(b.Height / MmPerLine)
                        lines.Add("")
                    End While
                End If
                Select Case True
                    Case b.Kind = "PageHeader", b.Kind = "ReportTitle" AndAlso b.PrintOn = StiPrintOnType.AllPages
                        top.AddRange(lines)
                    Case b.Kind = "PageFooter"
                        bottom.AddRange(lines)
                    Case Else
                        body.AddRange(lines)
                End Select
            Next

            ' Pages are cut at a fixed 60 text lines instead of the template's page size: headers
            ' repeat at the top and footers follow a blank line, so 10 header lines and 5 footer
            ' lines leave 44 body lines a page.
            Dim room As Integer = Math.Max(1, LinesPerPage - top.Count - bottom.Count - 1)
            Dim count As Integer = Math.Max(1, CInt(Math.Ceiling(body.Count / room)))
            Pages = New List(Of List(Of String))
            For p As Integer = 1 To count
                Dim page As New List(Of String)(top)
                page.AddRange(body.Skip((p - 1) * room).Take(room))
                If bottom.Count > 0 Then
                    page.Add("")
                    page.AddRange(bottom)
                End If
                Pages.Add(page.Select(Function(l) l.Replace("{PageNumber}", CStr(p)).Replace("{TotalPageCount}", CStr(count))).ToList())
            Next
        End Sub

        Private Function FindSource(name As String) As StiDataSource
            If name = "" Then Return Nothing
            Return Dictionary.DataSources.FirstOrDefault(Function(d) d.Name = name)
        End Function

        ' The width of each column of a data source: its widest value or head, at most MaxColumnWidth.
        Private Function ColumnWidths(data As StiBand) As Integer()
            Dim n As Integer = data.Components.OfType(Of StiText).Count
            Dim w(n - 1) As Integer
            Dim ds As StiDataSource = FindSource(data.DataSource)
            For Each b As StiBand In Bands.Where(Function(x) x.DataSource = data.DataSource)
                Dim rows As IEnumerable(Of DataRow) = If(b.Kind = "Data" AndAlso ds IsNot Nothing, ds.Data.Rows.Cast(Of DataRow), {CType(Nothing, DataRow)})
                For Each r As DataRow In rows
                    Dim texts As List(Of StiText) = b.Components.OfType(Of StiText).ToList()
                    For i As Integer = 0 To Math.Min(n, texts.Count) - 1
                        If texts(i).Enabled Then w(i) = Math.Max(w(i), Math.Min(MaxColumnWidth, Evaluate(texts(i), r).Length))
                    Next
                Next
            Next
            Return w
        End Function

        ' The lines of one band for one row: one text a line, or the texts as columns (wrapped within their widths).
        Private Function BandLines(b As StiBand, row As DataRow, widths As Integer()) As List(Of String)
            Dim lines As New List(Of String)
            Dim texts As List(Of StiText) = b.Components.OfType(Of StiText).ToList()
            If b.Lines OrElse widths Is Nothing Then
                For Each t As StiText In texts.Where(Function(x) x.Enabled)
                    lines.AddRange(Evaluate(t, row).Replace(vbCrLf, vbLf).Split(ControlChars.Lf))
                Next
                Return lines
            End If
            ' Columns are set side by side two spaces apart, each as wide as its widest value up
            ' to 40 characters and wrapped onto further lines, rather than at the positions and
            ' sizes the template designs.
            Dim cells As New List(Of List(Of String))
            For i As Integer = 0 To widths.Length - 1
                If widths(i) = 0 Then Continue For
                Dim v As String = If(i < texts.Count AndAlso texts(i).Enabled, Evaluate(texts(i), row), "")
                v = v.Replace(vbCrLf, " ").Replace(vbLf, " ").Replace(vbCr, " ")
                Dim parts As New List(Of String)
                Do
                    parts.Add(Left(v, widths(i)).PadRight(widths(i)))
                    v = Mid(v, widths(i) + 1)
                Loop While v <> ""
                cells.Add(parts)
            Next
            For k As Integer = 0 To cells.Select(Function(c) c.Count).DefaultIfEmpty(0).Max() - 1
                Dim line As String = String.Join("  ", cells.Select(Function(c) If(k < c.Count, c(k), New String(" "c, c(0).Length))))
                lines.Add(line.TrimEnd())
            Next
            Return lines
        End Function

        ' A text's value: its expression with each {ReportName}, {ReportDescription}, {ReportAuthor} and
        ' {Source.Column} replaced ({PageNumber} and {TotalPageCount} are set per page).
        Private Function Evaluate(t As StiText, row As DataRow) As String
            If t.Expressions.Count = 0 OrElse t.Text Is Nothing Then Return ""
            ' Only these placeholders are filled; any other expression text, such as functions or
            ' formats, is left as written, whereas Stimulsoft evaluates full expressions.
            Return Regex.Replace(t.Text.Value, "\{([^{}]+)\}",
                Function(m As Match) As String
                    Dim key As String = m.Groups(1).Value
                    Select Case key
                        Case "ReportName" : Return ReportName
                        Case "ReportDescription" : Return ReportDescription
                        Case "ReportAuthor" : Return ReportAuthor
                        Case "PageNumber", "TotalPageCount" : Return m.Value
                    End Select
                    Dim dot As Integer = key.IndexOf("."c)
                    If dot < 0 Then Return m.Value
                    Dim ds As StiDataSource = FindSource(key.Substring(0, dot))
                    If ds Is Nothing OrElse Not ds.Data.Columns.Contains(key.Substring(dot + 1)) Then Return m.Value
                    Dim r As DataRow = If(row IsNot Nothing AndAlso row.Table Is ds.Data, row, ds.Data.Rows.Cast(Of DataRow).FirstOrDefault())
                    If r Is Nothing Then Return ""
                    Return Show(r(key.Substring(dot + 1)))
                End Function)
        End Function

        Private Shared Function Show(v As Object) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            If TypeOf v Is Double OrElse TypeOf v Is Single Then Return CDbl(v).ToString("0.####")
            Return Convert.ToString(v)
        End Function

        ''' <summary> Sends the pages to a printer, after the print dialog if asked for. </summary>
        Public Sub Print(Optional showPrintDialog As Boolean = True, Optional printerSettings As PrinterSettings = Nothing)
            If Pages Is Nothing Then Render()
            Dim ps As PrinterSettings = If(printerSettings, New PrinterSettings)
            Me.PrinterSettings = ps
            If showPrintDialog Then
                ps.MinimumPage = 1
                ps.MaximumPage = Pages.Count
                Using dlg As New PrintDialog With {.PrinterSettings = ps, .AllowSomePages = True, .UseEXDialog = True}
                    If dlg.ShowDialog() <> DialogResult.OK Then Return
                End Using
            End If
            Dim first As Integer = Math.Max(1, ps.FromPage)
            Dim last As Integer = If(ps.ToPage >= first, Math.Min(ps.ToPage, Pages.Count), Pages.Count)
            Dim p As Integer = first
            Using doc As New PrintDocument With {.PrinterSettings = ps, .DocumentName = ReportName}
                AddHandler doc.PrintPage,
                    Sub(sender As Object, e As PrintPageEventArgs)
                        Dim lines As List(Of String) = Pages(p - 1)
                        ' Drawn in points; the margins are in hundredths of an inch.
                        e.Graphics.PageUnit = GraphicsUnit.Point
                        Dim widest As Integer = Math.Max(1, lines.Select(Function(l) l.Length).DefaultIfEmpty(1).Max())
                        Dim width10 As Single
                        Using probe As New Font(FontFamily.GenericMonospace, 10)
                            width10 = e.Graphics.MeasureString(New String("M"c, widest), probe).Width
                        End Using
                        ' Each page is drawn as plain lines in a generic monospace font sized to
                        ' fit its widest line and 60 lines within the margins, not as the designed
                        ' page Stimulsoft prints.
                        Dim size As Single = CSng(Math.Min(10, Math.Min(10 * e.MarginBounds.Width * 0.72 / width10, e.MarginBounds.Height * 0.72 / (LinesPerPage * 1.2))))
                        size = Math.Max(4, size)
                        Using f As New Font(FontFamily.GenericMonospace, size)
                            Dim y As Single = e.MarginBounds.Top * 0.72F
                            For Each l As String In lines
                                e.Graphics.DrawString(l, f, Brushes.Black, e.MarginBounds.Left * 0.72F, y)
                                y += size * 1.2F
                            Next
                        End Using
                        p += 1
                        e.HasMorePages = p <= last
                    End Sub
                doc.Print()
            End Using
        End Sub

    End Class

    Public Class StiStylesCollection
        Friend ReadOnly Names As New List(Of String)

        ''' <summary> Reads the style names of a styles file (the plain pages use no styles). </summary>
        Public Sub Load(path As String)
            Names.Clear()
            Names.AddRange(XDocument.Load(path).Root.Elements("Style").Select(Function(e) CStr(e.Attribute("Name"))))
        End Sub
    End Class

End Namespace
