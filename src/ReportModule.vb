' Builds Stimulsoft reports from .mrt templates, points them at a local SQLite reports database,
' and sends the result to an on-screen viewer, a printer or a PDF file. ShowReport is the entry
' point: it releases the previous report's in-memory tables and status form, then ShowReport_
' loads the template and styles, redirects connection strings and sets the description.
' ShowReport_ then applies invoice-only layout changes through SpecialStuff, renders the report
' and outputs it. Module-level fields hold the shared state: the current template name and title,
' the Selected criteria lists, batch print settings and one reused SQLite connection. OpenReportDB
' must succeed before DoReportAction or CreateReportDataTable use that connection.
Imports System.IO
Imports Automation.Glob.GlobModule
Imports MySql.Data.MySqlClient
Imports Stimulsoft.Base
Imports Stimulsoft.Report
Imports Stimulsoft.Report.Components
Imports Stimulsoft.Report.Dictionary
Imports Stimulsoft.Report.Engine
Imports Stimulsoft.Report.Export
Imports Stimulsoft.Report.Viewer
Imports System.Data.SQLite

Partial Module ReportModule

    Private ReportSD As Integer
    Private ReportED As Integer
    Private CurrentReportStatus As StatusForm = Nothing
    ''' <summary>
    ''' Template name without folder or extension; ShowReport_ loads Reports\&lt;name&gt;.mrt under
    ''' the application path, and SpecialStuff compares it to pick the invoice templates that get
    ''' column hiding.
    ''' </summary>
    Private CurrentReportFile As String
    Private CurrentReportTitle As String
    Private BasisBalance As String
    Private BasisCondition As String
    Private BasisString As String
    Private BasisRawString As String
    Private BasisMatchup As String
    ''' <summary>
    ''' Cleared together with CurrentReportSpecialCriteria and all the Selected lists by
    ''' InitReportCriteria, so one report's filters do not leak into the next.
    ''' </summary>
    Private CurrentReportCriteria As New List(Of String)
    Private CurrentReportSpecialCriteria As New Dictionary(Of String, Integer)
    ''' <summary>
    ''' ShowReport only warns, and still continues, when neither this flag nor its AlreadyUpdated
    ''' argument is True.
    ''' </summary>
    Private HaveUpdatedDatabases As Boolean = False

    ''' <summary>
    ''' A single connection shared by OpenReportDB, DoReportAction and CreateReportDataTable;
    ''' OpenReportDB replaces it whenever it is found not open.
    ''' </summary>
    Private _ReportConnection As SQLiteConnection
    Public SelectedCGroup As String
    Private ChosenSD As Integer
    Private ChosenED As Integer
    Private ChosenDate As Integer

    Public SelectedCIDs As New List(Of Integer)
    Public SelectedSerIDs As New List(Of Integer)
    Public SelectedJIDs As New List(Of Integer)
    Public SelectedSupIDs As New List(Of Integer)
    Public SelectedCCats As New List(Of Integer)
    Public SelectedCatIDs As New List(Of Integer)
    Public SelectedPartTypes As New List(Of String)
    Public SelectedPOTypes As New List(Of String)
    Public SelectedStockTypes As New List(Of String)
    Public SelectedLocIDs As New List(Of Integer)
    Public SelectedPIDs As New List(Of Integer)
    Public SelectedRIDs As New List(Of Integer)
    Public SelectedTaxIDs As New List(Of Integer)
    Public SelectedAccIDs As New List(Of Integer)
    Public SelectedTransTypes As New List(Of Integer)
    Public SelectedEmpIDs As New List(Of Integer)
    Public SelectedVIDs As New List(Of Integer)
    Public SelectedSSs As New List(Of String)
    Public SelectedPromIDs As New List(Of Integer)
    Public SelectedSourceIDs As New List(Of Integer)
    ''' <summary>
    ''' In-memory tables for the current report; ClearReportInfo disposes each one's DataTable and
    ''' empties the list.
    ''' </summary>
    Private _ReportInfo As New List(Of ReportInfoType)
    ''' <summary>
    ''' Holds the printer name and copy count that ShowReport_ reuses without a dialog while a batch
    ''' print is running.
    ''' </summary>
    Private BatchPrintJob As New BatchPrintType

    ''' <summary> Initialize report criteria (selected customers, selected suppliers, selected categories, etc.) </summary>
    Private Sub InitReportCriteria()
        ' SelectedCGroup is reset to an empty string, while every other selection is a list that
        ' is emptied in place, so references held elsewhere stay valid.
        CurrentReportCriteria.Clear()
        CurrentReportSpecialCriteria.Clear()
        SelectedCIDs.Clear()
        SelectedSerIDs.Clear()
        SelectedJIDs.Clear()
        SelectedSupIDs.Clear()
        SelectedCCats.Clear()
        SelectedCGroup = ""
        SelectedCatIDs.Clear()
        SelectedPartTypes.Clear()
        SelectedPOTypes.Clear()
        SelectedStockTypes.Clear()
        SelectedLocIDs.Clear()
        SelectedPIDs.Clear()
        SelectedRIDs.Clear()
        SelectedTaxIDs.Clear()
        SelectedAccIDs.Clear()
        SelectedTransTypes.Clear()
        SelectedEmpIDs.Clear()
        SelectedVIDs.Clear()
        SelectedSSs.Clear()
        SelectedPromIDs.Clear()
        SelectedSourceIDs.Clear()
    End Sub

    ''' <summary>
    ''' Releases the previous report's tables, the wait indicator and its status form; ShowReport
    ''' calls this before building a new report.
    ''' </summary>
    Private Sub FinishReport()
        ClearReportInfo()
        WaitOff()
        NoStatus(CurrentReportStatus)
    End Sub

    ''' <summary> Show a report </summary>
    Public Function ShowReport(Optional ReportOptions As ReportOptionsType = Nothing, Optional AlreadyUpdated As Boolean = False) As Boolean

        ' Both must be False to warn, and the warning does not stop the report from being built.
        If Not HaveUpdatedDatabases And Not AlreadyUpdated Then
            MyMsgBox("Warning - Report databases have not been updated.", "Automation", False, "")
        End If

        ' Cleanup runs before the wait indicator is turned on, and WaitOff runs again after
        ' ShowReport_ whatever it returns, so an early False return still clears the indicator.
        FinishReport()
        WaitOn()
        Dim retval As Boolean = ShowReport_(ReportOptions)
        WaitOff()
        Return retval

    End Function
    ''' <summary>
    ''' Returns False on any failure that stops the report; failures loading styles or in
    ''' SpecialStuff are reported but the report still renders.
    ''' </summary>
    Private Function ShowReport_(Optional ReportOptions As ReportOptionsType = Nothing) As Boolean

        ' A default options object means no PDF file and no print-only flag, which takes the
        ' on-screen viewer path.
        If (ReportOptions Is Nothing) Then ReportOptions = New ReportOptionsType

        'Set the Stimulsoft license
        Static _lic As Boolean
        ' The Static flag keeps its value across calls, so the license key is assigned only on the
        ' first report of the process.
        If Not _lic Then
            StiLicense.Key = "YOUR_STIMULSOFT_LICENSE_KEY"
            _lic = True
        End If

        ' These stay Nothing in print and PDF modes; the same PrintOnly/PDFFile test guards every
        ' later use of rform and rview, so those checks must change together.
        Dim rform As MyBaseFormClass = Nothing
        Dim rview As StiViewerControl = Nothing
        Dim rreport As StiReport = Nothing
        Dim db As StiDatabase

        'Don't create a form if we're printing or generating a PDF
        If Not (ReportOptions.PrintOnly Or ReportOptions.PDFFile <> "") Then

            'Create the form
            Try
                rform = New MyBaseFormClass
            Catch ex As Exception
                HandleException(ex, "while creating report form", "", "ShowReport_")
                Return False
            End Try

            'Create the viewer for the form
            Try
                rview = New StiViewerControl
            Catch ex As Exception
                HandleException(ex, "while creating report object: " & CurrentReportTitle, "", "ShowReport_")
                Return False
            End Try

        End If

        'Create the report
        Try
            rreport = New StiReport
        Catch ex As Exception
            HandleException(ex, "while creating report object: " & CurrentReportTitle, "", "ShowReport_")
            Return False
        End Try


        'Load the report
        Dim ReportFile As String = Path.Combine(AppDotPath(), "Reports\" & CurrentReportFile & ".mrt")
        ' A missing template is reported with its full path and ends the call before any loading
        ' is attempted.
        If Not MyFileExists(ReportFile) Then
            MyMsgBox("The necessary report file '" & ReportFile & "' does not exist.", "Automation", False, "")
            Return False
        End If
        Try
            rreport.Load(ReportFile)
        Catch ex As Exception
            HandleException(ex, "while loading report: " & CurrentReportTitle, "", "ShowReport_")
            Return False
        End Try

        'Load the styles
        Dim StyleFile As String = Path.Combine(AppDotPath(), "Reports\Styles.sts")
        ' The shared style file is optional; if it is absent, the template's own styles are used.
        If MyFileExists(StyleFile) Then
            Try
                rreport.Styles.Load(StyleFile)
            Catch ex As Exception
                HandleException(ex, "while loading styles for report: " & CurrentReportTitle, "", "ShowReport_")
            End Try
        End If


        'Set the database connection string
        Dim DatabasePath As String = Path.Combine(AppDotPath, "Reports\Reports.sqlite")
        Dim connectionString As String = $"Data Source={DatabasePath};Version=3;"

        Try
            ' Only SQL databases whose connection string already contains "Data Source=" are
            ' redirected to Reports.sqlite; any other database in the template keeps its own
            ' connection string.
            For Each db In CType(rreport.Dictionary.Databases, StiDatabases)
                If TypeOf db Is StiSqlDatabase Then
                    Dim sqlDatabase As StiSqlDatabase = CType(db, StiSqlDatabase)
                    If sqlDatabase.ConnectionString.Contains("Data Source=") Then
                        sqlDatabase.ConnectionString = connectionString
                    End If
                End If
            Next
        Catch ex As Exception
            HandleException(ex, "while setting connection string for report: " & CurrentReportTitle, "", "ShowReport_")
            Return False
        End Try

        'Set report name and author
        rreport.ReportAuthor = Flatten(Sitename)
        rreport.ReportName = CurrentReportTitle

        'Set the report description
        If ReportOptions.BlankDesc Then
            'If the aim is to have a blank description then disable the description in the report & shift stuff below it up a bit (if necessary)
            rreport.ReportDescription = ""
            ' Only the first text in ReportTitleBand1 whose text is exactly "{ReportDescription}"
            ' is disabled, and the band shrinks by 6 report units; if no such band or text exists,
            ' only the description is blanked.
            Dim txt As StiComponent = rreport.GetComponentByName("ReportTitleBand1")
            If TypeOf txt Is StiBand Then
                Dim titleBand As StiBand = CType(txt, StiBand)
                Dim textToFind As String = "{ReportDescription}"
                For Each c As StiComponent In CType(titleBand, StiContainer).Components
                    If TypeOf c Is StiText Then
                        Dim te As StiText = CType(c, StiText)
                        If te.Text.ToString() = textToFind Then
                            te.Enabled = False
                            titleBand.Height = titleBand.Height - 6
                            Exit For
                        End If
                    End If
                Next
            End If
        Else
            'Use the NewDescription unless it's blank
            If ReportOptions.NewDescription <> "" Then
                ' Otherwise the description becomes the report period followed by a space and
                ' BasisString.
                rreport.ReportDescription = ReportOptions.NewDescription
            Else
                'If it's blank add the report criteria to the description
                rreport.ReportDescription = GetReportPeriod(False) & " " & BasisString
            End If
        End If

        'Do any special stuff
        Try
            ' Runs before Render, because component changes made after rendering would not show in
            ' the output.
            SpecialStuff(rreport)
        Catch ex As Exception
            HandleException(ex, "while doing report special stuff", "", "ShowReport_")
        End Try

        'Render the report
        Try
            rreport.Render()
        Catch ex As Exception
            HandleException(ex, "while rendering report: " & CurrentReportTitle, "", "ShowReport_")
            Return False
        End Try

        'Set the report into the viewer
        If Not (ReportOptions.PrintOnly Or ReportOptions.PDFFile <> "") Then
            Try
                ' Assigning the already rendered report lets the viewer show it without rendering
                ' again.
                rview.Report = rreport
            Catch ex As Exception
                HandleException(ex, "while setting viewer for report: " & CurrentReportTitle, "", "ShowReport_")
                Return False
            End Try
        End If

        'Show the report
        If ReportOptions.PDFFile <> "" Then 'Create PDF - don't send to printer
            ' FileMode.Create replaces any existing file of that name.
            Dim pdfService As New StiPdfExportService()
            Try
                Using outputFileStream As New FileStream(ReportOptions.PDFFile, FileMode.Create)
                    pdfService.ExportPdf(rreport, outputFileStream)
                End Using
            Catch ex As Exception
                HandleException(ex, "while creating PDF '" & ReportOptions.PDFFile & "' of report: " & CurrentReportTitle, "", "ShowReport_")
                Return False
            End Try

        ElseIf ReportOptions.PrintOnly Then
            Try
                If PromptForPrinter Or PromptForCopies Then
                    ' We want to display the print dialogue so that the user can see the printer ...
                    If BatchPrintIsOngoing() Then
                        ' ... or specify the number of copies
                        Dim ps As New System.Drawing.Printing.PrinterSettings With {
                            .PrinterName = BatchPrintJob.ThePrinter,
                            .Copies = CShort(BatchPrintJob.TheCopies)
                        }
                        ' In a running batch, the printer and copies chosen when the batch was
                        ' prepared are reused and no dialog is shown.
                        rreport.Print(False, ps)
                    Else
                        rreport.Print(True)
                        ' When a batch is only being prepared, the printer and copies the user
                        ' picked in the dialog are stored for the later batch prints.
                        If BatchPrintIsPrepped() Then BatchPrintSetOptions(rreport.PrinterSettings.PrinterName, rreport.PrinterSettings.Copies) ' Setting of printer is allowed in prep mode
                    End If
                Else
                    ' Printer precedence: the job card printer wins over the invoice printer if
                    ' both report checks are True, and the general report printer is used only
                    ' when that result is empty. FirstPageOnly and Duplicate take effect only when
                    ' some printer name was found.
                    Dim InvoicePrinter As String = ""
                    If IsInvoiceReport() Then InvoicePrinter = Automation.Glob.GlobModule.InvoicePrinter
                    If IsJobCardReport() Then InvoicePrinter = Automation.Glob.GlobModule.JobCardPrinter
                    If InvoicePrinter = "" Then InvoicePrinter = Automation.Glob.GlobModule.ReportPrinter
                    If InvoicePrinter <> "" Then
                        Dim ps As New System.Drawing.Printing.PrinterSettings With {.PrinterName = InvoicePrinter}
                        If ReportOptions.FirstPageOnly Then
                            ' Setting both ends to 1 limits the print range to page one.
                            ps.FromPage = 1
                            ps.ToPage = 1
                        End If
                        If ReportOptions.Duplicate Then ps.Copies = 2
                        rreport.Print(False, ps)
                    Else
                        ' No printer is configured, so the library's default Print call is used.
                        rreport.Print()
                    End If
                End If
            Catch ex As Exception
                ' A print failure is reported and the function returns False.
                HandleException(ex, "while printing report: " & CurrentReportTitle, "", "ShowReport_")
                Return False
            End Try

        Else
            Try
                ' Viewer path: the viewer fills the form, and the form is enlarged and shown with
                ' the report title as its caption.
                rview.Dock = DockStyle.Fill
                rform.Controls.Add(rview)
                rform.Text = CurrentReportTitle
                rform.StartPosition = FormStartPosition.CenterScreen
                BigForm(rform)
                MyShowForm(rform)
            Catch ex As Exception
                HandleException(ex, "while adding viewer to form for report: " & CurrentReportTitle, "", "ShowReport_")
                Return False
            End Try
        End If
        Return True

    End Function

    ''' <summary> Special stuff for certain reports - gets invoked before the Render method of the Stimulsoft AddIn </summary>
    Private Sub SpecialStuff(TheReport As StiReport)

        ' Every change below applies only to invoice reports; other templates are rendered
        ' unchanged.
        If IsInvoiceReport() Then

            ' Using letterhead - keep the header space but hide its contents
            If UsingLetterhead Then
                Dim comp As StiComponent = TheReport.GetComponentByName("TheTopHeader")
                If TypeOf comp Is StiBand Then
                    Dim TheBand As StiBand = CType(comp, StiBand)
                    ' The band keeps a fixed InvoiceHeaderSpace height and CanShrink is False, so
                    ' pre-printed letterhead space stays empty rather than collapsing once its
                    ' children are disabled.
                    TheBand.Height = InvoiceHeaderSpace
                    TheBand.CanShrink = False
                    For Each c As StiComponent In CType(TheBand, StiContainer).GetComponents
                        c.Enabled = False
                    Next

                End If
            End If

            ' Always show header
            If AlwaysShowHeader Then
                Dim comp As StiComponent = TheReport.GetComponentByName("TheTopHeader")
                If TypeOf comp Is StiBand Then
                    Dim TheBand As StiBand = CType(comp, StiBand)
                    ' Repeats the header on every page instead of only where the template places
                    ' it.
                    TheBand.PrintOn = StiPrintOnType.AllPages
                End If
            End If

            ' Hide page number
            If HidePageNumber Then
                ' The whole footer band is disabled, not just the page number text within it.
                Dim comp As StiComponent = TheReport.GetComponentByName("ThePageFooter")
                If TypeOf comp Is StiBand Then
                    Dim TheBand As StiBand = CType(comp, StiBand)
                    TheBand.Enabled = False
                End If
            End If

            ' Set logo
            Dim Logo As String = GetIniVal("Print", "Logo")
            ' Logos are skipped on letterhead; a missing logo file only warns, and the template
            ' image is kept.
            If (Not UsingLetterhead) And PrintLogos And Logo <> "" Then
                Dim LogoFileName As String = AppDotPath() & "Logos\" & Logo
                If Not MyFileExists(LogoFileName) Then
                    MyMsgBox("Warning - Unable to find logo '" & LogoFileName & "'." & vbNewLine & vbNewLine & "Please check your printer settings.", "Automation", False, "")
                Else
                    Dim comp As StiComponent = TheReport.GetComponentByName("TheTopHeader")
                    If TypeOf comp Is StiBand Then
                        Dim HeaderBand As StiBand = CType(comp, StiBand)
                        Try
                            Dim LC As StiComponent = TheReport.GetComponentByName("TheLogo")
                            ' The logo is applied only if a component named TheLogo exists and is
                            ' an image.
                            If TypeOf LC Is StiImage Then
                                Dim LogoControl As StiImage = CType(LC, StiImage)
                                LogoControl.File = LogoFileName
                            End If
                        Catch ex As Exception
                            HandleException(ex, "while adding logo to report", "", "SpecialStuff")
                        End Try

                    End If
                End If
            End If

            ' Set the bar colour
            Dim BarColourSetting As String = GetIniVal("Print", "BarColour")
            ' If BarColour is missing or not numeric, the bars keep their template colour.
            Dim TheBarColour As Color = Nothing
            ' The parsed integer is read as a packed ARGB value, so its top byte sets
            ' transparency; for example -16776961 (0xFF0000FF) gives opaque blue, while 255 gives
            ' fully transparent blue.
            If IsNumeric(BarColourSetting) Then
                TheBarColour = Color.FromArgb(GetInteger(BarColourSetting))
                SetBarColour(TheReport, TheBarColour)
            End If
            ' Column hiding is limited to these two invoice templates.
            If CurrentReportFile = "62_InvoiceMain" Or CurrentReportFile = "62_InvoiceMain_U" Then ShowHideColumns(TheReport)

        End If

    End Sub

    ''' <summary> Display Column </summary>
    Private Sub ShowHideColumns(TheReport As StiReport)

        ' Each name is both a key for the Select Case below and the matching Boolean setting that
        ' decides whether the column stays visible.
        Dim temp() As String = {"Col_Qty", "Col_Desc", "Col_UnitPrice", "Col_TotalEx", "Col_Tax", "Col_TotalInc"}
        For Each te As StiText In TheReport.GetComponents.OfType(Of StiText)
            Dim txt As String = te.Text.ToString
            For Each x As String In temp
                ' Yes starts True, so only the six listed columns can be hidden.
                Dim Yes As Boolean = True
                Dim checkthis() As String = Nothing
                Select Case x
                    Case "Col_Qty"
                        checkthis = {"Qty", "Quantity"}
                        Yes = Col_Qty
                    Case "Col_Desc"
                        checkthis = {"Description"}
                        Yes = Col_Desc
                    Case "Col_UnitPrice"
                        checkthis = {"Unit Price", "UnitPrice"}
                        Yes = Col_UnitPrice
                    Case "Col_TotalEx"
                        checkthis = {"Total (Ex)", "TotalEx"}
                        Yes = Col_TotalEx
                    Case "Col_Tax"
                        checkthis = {"Tax"}
                        Yes = Col_Tax
                    Case "Col_TotalInc"
                        checkthis = {"Total (Inc)", "TotalInc"}
                        Yes = Col_TotalInc
                End Select
                ' For each hidden column, a text is disabled at its first matching substring;
                ' texts containing "InvoiceMain" and locked texts are left alone. For example,
                ' with Col_UnitPrice False, a header reading "Unit Price" is disabled, but
                ' "{InvoiceMain.UnitPrice}" stays.
                If Not Yes Then
                    For Each s As String In checkthis
                        If txt.Contains(s) And Not txt.Contains("InvoiceMain") And Not te.Locked Then
                            te.Enabled = False
                            ' Clearing the expressions stops the disabled text from evaluating its
                            ' contents.
                            te.Expressions.Clear()
                            Exit For
                        End If
                    Next
                End If
            Next
        Next

    End Sub

    ''' <summary> Change bar colour (on invoices for example) </summary>
    Private Sub SetBarColour(TheReport As StiReport, TheBarColour As Color)
        ' Only text components with a solid brush whose colour equals exactly (219, 229, 241) are
        ' recoloured; gradients, other colours and non-text components keep their template fill.
        For Each c As StiComponent In TheReport.GetComponents
            If TypeOf c Is StiText Then
                Dim c2 As StiText = CType(c, StiText)
                If TypeOf c2.Brush Is Stimulsoft.Base.Drawing.StiSolidBrush Then
                    Dim TheBrush As Stimulsoft.Base.Drawing.StiSolidBrush = CType(c2.Brush, Stimulsoft.Base.Drawing.StiSolidBrush)
                    If TheBrush.Color = Color.FromArgb(219, 229, 241) Then
                        TheBrush.Color = TheBarColour
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary> Open the reports database </summary>
    Private Function OpenReportDB() As Boolean
        Try
            ' A connection that exists but is not open is disposed and replaced, while an open one
            ' is reused as is.
            If _ReportConnection IsNot Nothing AndAlso _ReportConnection.State <> ConnectionState.Open Then
                _ReportConnection.Dispose()
                _ReportConnection = Nothing
            End If
            If _ReportConnection Is Nothing Then
                Dim DatabasePath As String = Path.Combine(AppDotPath, "Reports\Reports.sqlite")
                Dim connectionString As String = $"Data Source={DatabasePath};Version=3;"
                _ReportConnection = New SQLiteConnection(connectionString)
                _ReportConnection.Open()
            End If
        Catch ex As Exception
            ' Returns False after reporting; _ReportConnection may then be Nothing, so callers
            ' should check the result before querying.
            HandleException(ex, "While attempting To open the reports database", "", "OpenReportDB") : Return False
        End Try
        Return True
    End Function

    ''' <summary> Do an action (DELETE, INSERT, UPDATE) on the reports database </summary>
    Private Function DoReportAction(sql As String) As Boolean
        Try
            ' Uses the shared connection as it stands, so OpenReportDB must have succeeded first;
            ' the SQL is passed on to HandleException when it fails.
            Using command As New SQLiteCommand(sql, _ReportConnection)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            HandleException(ex, "While executing a report command", sql, "DoReportAction") : Return False
        End Try
        Return True
    End Function

    ''' <summary> Clear the report information tables from memory </summary>
    Private Sub ClearReportInfo()
        Try
            ' Each DataTable is disposed before the list is emptied, so tables returned earlier by
            ' GetReportDataTable must not be used after this runs.
            For Each ent As ReportInfoType In _ReportInfo
                If ent.DT IsNot Nothing Then ent.DT.Dispose()
            Next
            _ReportInfo.Clear()
        Catch ex As Exception
            HandleException(ex, "While clearing report tables", "", "ClearReportInfo")
        End Try
    End Sub

    ''' <summary> Create a record-set from the reports database </summary>
    Private Function CreateReportDataTable(Tablename As String) As DataTable
        ' Square brackets let a table name contain spaces or reserved words; Nothing is returned
        ' if the query fails.
        Dim sql As String = $"Select * FROM [{Tablename}];"
        Try
            Dim dt As New DataTable
            Using dataAdapter As New SQLiteDataAdapter(sql, _ReportConnection)
                dataAdapter.Fill(dt)
            End Using
            Return dt
        Catch ex As Exception
            HandleException(ex, "While getting report data table", sql, "CreateReportDataTable")
            Return Nothing
        End Try
    End Function

    ''' <summary> Get a report table from the ReportInfoTable list </summary>
    Private Function GetReportDataTable(Tablename As String) As DataTable
        ' Matching ignores case and the first entry with that name wins; Nothing means no entry
        ' matched. The returned table still belongs to _ReportInfo and is disposed by
        ' ClearReportInfo.
        For Each ent As ReportInfoType In _ReportInfo
            If ent.Tablename.Equals(Tablename, StringComparison.OrdinalIgnoreCase) Then
                Return ent.DT
            End If
        Next
        Return Nothing
    End Function

End Module
