' Stand-in for the Stimulsoft report engine.
Namespace Stimulsoft.Base
    Public Class StiLicense
        Public Shared Property Key As String
    End Class
End Namespace

Namespace Stimulsoft.Base.Drawing
    Public Class StiBrush
    End Class
    Public Class StiSolidBrush
        Inherits Global.Stimulsoft.Base.Drawing.StiBrush
        Public Property Color As System.Drawing.Color
    End Class
End Namespace

Namespace Stimulsoft.Report
    Public Class StiReport
        Public Property Dictionary As New Global.Stimulsoft.Report.Dictionary.StiDictionary
        Public Property Styles As New StiStylesCollection
        Public Property PrinterSettings As System.Drawing.Printing.PrinterSettings
        Public Property ReportAuthor As String
        Public Property ReportDescription As String
        Public Property ReportName As String
        Public Function GetComponentByName(name As String) As Global.Stimulsoft.Report.Components.StiComponent
            Return Nothing
        End Function
        Public Function GetComponents() As Global.Stimulsoft.Report.Components.StiComponentsCollection
            Return Nothing
        End Function
        Public Function Load(path As String) As StiReport
            Return Nothing
        End Function
        Public Sub Print(Optional showPrintDialog As Boolean = True, Optional printerSettings As System.Drawing.Printing.PrinterSettings = Nothing)
        End Sub
        Public Sub Render(Optional showProgress As Boolean = True)
        End Sub
    End Class
    Public Class StiStylesCollection
        Public Sub Load(path As String)
        End Sub
    End Class
End Namespace

Namespace Stimulsoft.Report.Viewer
    Public Class StiViewerControl
        Public Property Report As Global.Stimulsoft.Report.StiReport
    End Class
End Namespace

Namespace Stimulsoft.Report.Dictionary
    Public Class StiDictionary
        Public Property Databases As New StiDatabases
    End Class
    Public Class StiDatabase
    End Class
    Public Class StiDatabases
    End Class
    Public Class StiSqlDatabase
        Inherits StiDatabase
        Public Property ConnectionString As String
    End Class
End Namespace

Namespace Stimulsoft.Report.Components
    Public Class StiComponentsCollection
        Inherits List(Of StiComponent)
    End Class
    Public Class StiExpression
        Public Property Value As String
    End Class
    Public Class StiComponent
        Public Property Enabled As Boolean
    End Class
    Public Class StiContainer
        Inherits StiComponent
        Public Property Components As StiComponentsCollection
        Public Function GetComponents() As StiComponentsCollection
            Return Nothing
        End Function
    End Class
    Public Class StiBand
        Inherits StiContainer
        Public Property CanShrink As Boolean
        Public Property Height As Double
        Public Property PrintOn As StiPrintOnType
    End Class
    Public Class StiExpressionCollection
        Public Sub Clear()
        End Sub
    End Class
    Public Class StiText
        Inherits StiComponent
        Public Property Brush As Global.Stimulsoft.Base.Drawing.StiBrush
        Public Property Expressions As New StiExpressionCollection
        Public Property Locked As Boolean
        Public Property Text As StiExpression
    End Class
    Public Class StiImage
        Inherits StiComponent
        Public Property File As String
    End Class
    Public Enum StiPrintOnType
        [AllPages]
    End Enum
End Namespace

Namespace Stimulsoft.Report.Export
    Public Class StiPdfExportService
        Public Sub ExportPdf(report As Global.Stimulsoft.Report.StiReport, stream As System.IO.Stream)
        End Sub
    End Class
End Namespace
