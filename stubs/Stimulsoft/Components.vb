' Stand-in for the Stimulsoft report engine: report components (bands, texts, images).
Namespace Stimulsoft.Report.Components

    Public Class StiComponentsCollection
        Inherits List(Of StiComponent)
    End Class

    Public Class StiComponent
        Friend Name As String = ""
        Public Property Enabled As Boolean = True
    End Class

    Public Class StiContainer
        Inherits StiComponent
        Public ReadOnly Property Components As New StiComponentsCollection

        ''' <summary> This container's components and theirs, all levels down. </summary>
        Public Function GetComponents() As StiComponentsCollection
            Dim all As New StiComponentsCollection
            For Each c As StiComponent In Components
                all.Add(c)
                If TypeOf c Is StiContainer Then all.AddRange(CType(c, StiContainer).GetComponents())
            Next
            Return all
        End Function
    End Class

    Public Enum StiPrintOnType
        ' 0: the band prints where its kind puts it (a report title on the first page only).
        AllPages = 1
    End Enum

    Public Class StiBand
        Inherits StiContainer
        ' Kind: ReportTitle, PageHeader, PageFooter, Header (column heads of a data source) or Data.
        Friend Kind As String = "Data"
        Friend DataSource As String = ""
        ' One text a line (True) or the texts side by side as columns (False).
        Friend Lines As Boolean
        Public Property CanShrink As Boolean = True
        ' In millimetres; a band that cannot shrink keeps one text line for each 5 mm.
        Public Property Height As Double
        Public Property PrintOn As StiPrintOnType
    End Class

    Public Class StiExpression
        Friend Value As String = ""
        Friend Sub New(value As String)
            Me.Value = value
        End Sub
        Public Overrides Function ToString() As String
            Return Value
        End Function
    End Class

    Public Class StiExpressionCollection
        Inherits List(Of StiExpression)
    End Class

    Public Class StiText
        Inherits StiComponent
        Public Property Brush As Global.Stimulsoft.Base.Drawing.StiBrush
        ' What the text shows: its Text, until the collection is cleared.
        Public ReadOnly Property Expressions As New StiExpressionCollection
        Public Property Locked As Boolean
        Public Property Text As StiExpression
    End Class

    Public Class StiImage
        Inherits StiComponent
        ' Kept for the report; the plain text pages show no images.
        Public Property File As String
    End Class

End Namespace
