' Builds a tab-separated extract of the ticked rows of a ResultsForm grid, writes it to
' Extract.txt in the Letters folder, then either launches a chosen document from that folder or
' reports success. On load the form lists the .doc files found in Letters, and CheckLink keeps
' that list usable only while WordLink is ticked. OKBut_Click finds the owning ResultsForm through
' DependencyID and uses its processing flag to block re-entry. It then runs DoTextExport between
' WaitOn and WaitOff. DoTextExport writes a header line, then runs one database query per ticked
' row and adds one line per row, with business details from the Control table appended to each.
#Region "Namespace Imports"

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Common
Imports System.IO
Imports System.IO.Path
Imports System.Net.Mail
Imports System.Web
Imports System.Windows.Forms

#End Region ' Namespace Imports
Public Partial Class TextExportForm : Inherits MyBaseFormClass

#Region "Destructor - Public Sub Finalize()"


#End Region ' Destructor - Public Sub Dispose()

#Region "Form Event Handlers"


    ''' <summary>
    ''' An error from InitWord is reported but does not stop the form loading, and CheckLink still
    ''' runs so DocList matches the WordLink state.
    ''' </summary>
    Private Sub TextExportForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' initialize form
        Try
            InitWord()
        Catch ex As Exception
            HandleException(ex, "looking for documents", "", "TextExportForm_Load")
        End Try

        ' check link
        CheckLink()

    End Sub

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click

        ' finished - thanks
        Close()

    End Sub

#End Region ' Form Event Handlers

#Region "Control Event Handlers"


#End Region ' Control Event Handlers

#Region "Text Export Functions"

    ''' <summary>
    ''' Only bare file names go into DocList; DoTextExport later rebuilds the full path by joining
    ''' the Letters folder, a backslash and the selected item.
    ''' </summary>
    Private Sub InitWord()

        ' set up docs list
        Dim SavePath As String = AppDotPath() + "Letters"
        ' The folder is created first because Directory.GetFiles throws if the directory does not
        ' exist.
        MyDirectoryCreate(SavePath)
        Dim documents As String = "*.doc"
        Dim filepaths As String() = Directory.GetFiles(SavePath, documents)
        Dim i As Integer
        For i = 0 To filepaths.Length - 1
            Dim FileName As String = GetFileName(filepaths(i))
            DocList.Items.Add(FileName)
        Next i
        ' With no documents a placeholder entry fills the list, and disabling WordLink stops the
        ' user ticking it.
        If DocList.Items.Count = 0 Then
            DocList.Items.Add("<none available>")
            WordLink.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Runs on load and on every WordLink change.
    ''' </summary>
    Private Sub CheckLink()

        ' enable/disable
        DocList.Enabled = WordLink.Checked

    End Sub

    Private Sub OKBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBut.Click

        ' text export
        Dim F As System.Windows.Forms.Form = GetFormRefFromID(DependencyID)
        ' A Nothing reference also fails this TypeOf test, so the form simply closes when its
        ' results form is gone.
        If Not TypeOf F Is ResultsForm Then
            Close()
            Exit Sub
        End If

        ' do the report
        Dim RF As ResultsForm = CType(F, ResultsForm)

        ' check if already processing
        If RF.IsProcessing() Then Exit Sub
        ' The flag is cleared below even when DoTextExport throws, because the exception is caught
        ' in between; this stops a second click starting a parallel export.
        RF.SetProcessing(True)

        WaitOn()
        Dim OK As Boolean = False
        Try
            OK = DoTextExport(RF)
        Catch ex As Exception
            HandleException(ex, "While doing text export", "", "OKBut_Click")
        End Try
        WaitOff()

        ' finished
        RF.SetProcessing(False)
        ' OK stays False only when an exception was caught, so the form stays open after a failed
        ' export.
        If OK Then Close() ' close the form

    End Sub

    ''' <summary>
    ''' Returns True once the file is written; failures reach the caller as exceptions rather than
    ''' as False.
    ''' </summary>
    Function DoTextExport(ByVal RF As ResultsForm) As Boolean

        ' extract to text

        ' data fields to extract
        Dim DT As DataTable = Nothing
        Dim SQL As String
        ' ClientFields and CSVFields run in parallel and each has 51 entries: ClientFields(i) is
        ' the column read and CSVFields(i) is its header. For example, index 24 is Registration in
        ' both.
        Dim ClientFields() As String = {"ClientID", "Gender", "Business", "Private", "ClientCompany", "CompanyContact", "FirstName", "LetterSalutation", "Category", "Address", "Suburb", "State", "PostCode", "WorkPhone", "HomePhone", "Mobile", "Email", "PaymentTerms", "CreditLimit", "CurrentBalance", "LoyaltyStarted", "LoyaltyPoints", "AccountNumber", "Created", "Registration", "Make", "Model", "Type", "Month", "Year", "ModelCode", "Odometer", "Colour", "EFI", "Auto", "AirCon", "Power", "VINNumber", "Cylinders", "TyreSizes", "EngineCap", "IgnitionKey", "LastServiceDate", "NextServiceType", "NextServiceDate", "RegoCheckDate", "NextWarrantDate", "RSANumber", "RSAFirstDate", "RSAFromDate", "RSAToDate"}
        ' BusinessFields pairs by index with BusinessHeaders, 8 entries each.
        Dim BusinessFields() As String = {"TradingName", "ABN", "Address", "Suburb", "State", "PostCode", "Phone", "Fax"}
        Dim ClientFieldString As String = ""
        Dim Cnt As Integer
        ' Builds a comma-separated select list. ClientID is qualified as Clients.ClientID because
        ' the joined Vehicles table also has a ClientID column.
        For Cnt = LBound(ClientFields) To UBound(ClientFields)
            If Not ClientFieldString = "" Then ClientFieldString += ","
            If ClientFields(Cnt) = "ClientID" Then ' need to add table name
                ClientFieldString += "Clients.ClientID"
            Else
                ClientFieldString += ClientFields(Cnt)
            End If
        Next Cnt

        ' fields to fill
        Dim CSVFields() As String = {"ClientID", "Gender", "Business", "Private", "Client/Company", "Company Contact", "First Name", "Letter Salutation", "Category", "Address", "Suburb", "State", "PostCode", "Work Phone", "Home Phone", "Mobile", "Email", "Payment Terms", "Credit Limit", "Current Balance", "Loyalty Plan Started Date", "Loyalty Points", "Account Number", "Client Record Created Date", "Registration", "Make", "Model", "Type", "Month", "Year", "Model Code", "Odometer", "Colour", "EFI", "Auto", "AirCon", "Power", "VIN Number", "Cylinders", "Tyre Sizes", "Engine Capacity", "Reference", "Last Service Date", "Next Service Due", "Next Service Due Date", "Rego Check Date", "Next Warrant Date", "RSA Number", "First RSA From Date", "Current RSA From Date", "RSA Expiry Date"}
        Dim BusinessHeaders() As String = {"STrading Name", "ABN", "SAddress", "SSuburb", "SState", "SPostCode", "SPhone", "SFax"}

        ' create directory
        Dim SavePath As String = AppDotPath() + "\Letters"
        MyDirectoryCreate(SavePath)
        Dim FileName As String = SavePath + "\Extract.txt"

        ' lets go
        Dim Rec As String = ""
        ' The header line is the 51 client headers followed by the 8 business headers, all
        ' tab-separated.
        For Cnt = LBound(CSVFields) To UBound(CSVFields)
            If Not Rec = "" Then Rec += vbTab
            Rec += CSVFields(Cnt)
        Next Cnt
        For Cnt = LBound(BusinessHeaders) To UBound(BusinessHeaders)
            If Not Rec = "" Then Rec += vbTab
            Rec += BusinessHeaders(Cnt)
        Next Cnt
        Dim BusinessHeading As String = ""
        SQL = "Select * from Control"
        If MySQLQuickQuery(SQL, DT, False) Then
            For Cnt = LBound(BusinessHeaders) To UBound(BusinessHeaders)
                ' Each business value is preceded by a tab so the string can be appended straight
                ' after a client's last field. Only the first Control row is read. If the query
                ' fails, BusinessHeading stays empty and data lines have fewer columns than the
                ' header.
                BusinessHeading += vbTab + Flatten(DT.Rows(0).Item(BusinessFields(Cnt)).ToString())
            Next
        End If
        CleanupDT(DT)

        ' add loop through clients if present, appending each line
        Dim Count As Integer = 0
        Dim RowCnt As Integer
        For RowCnt = 0 To RF.ResultsGrid.Rows.Count - 1
            ' The last grid column holds the tick. Columns 0, 1 and 12 supply the client ID,
            ' vehicle ID and record date.
            If RF.ResultsGrid.CellValues(RowCnt, RF.ResultsGrid.Cols.Count - 1) = True Then

                Dim SRID As Integer = GetInteger(RF.ResultsGrid.CellValues(RowCnt, 0))
                Dim VID As Integer = GetInteger(RF.ResultsGrid.CellValues(RowCnt, 1))
                Dim RecDate As Integer = GetInteger(RF.ResultsGrid.CellValues(RowCnt, 12))

                ' Reminder mode selects every column, so the Service and DateOn values used below
                ' are available. The client query returns only the listed fields.
                If RF.SRCheck Then
                    ' service reminder reference
                    Dim ServiceID As Integer = GetInteger(RF.ResultsGrid.CellValues(RowCnt, 2))
                    Dim SRRef As Integer = GetInteger(RF.ResultsGrid.CellValues(RowCnt, 3))
                    SQL = "Select * from ((((Vehicles INNER JOIN ServiceReminders ON Vehicles.VehicleID = ServiceReminders.VehicleID) INNER JOIN Services On Services.ServiceID = ServiceReminders.ServiceID) INNER JOIN Clients On Clients.ClientID = Vehicles.ClientID) LEFT JOIN ClientCats On Clients.ClientCatID = ClientCats.ClientCatID) WHERE Clients.ClientID = " & CStr(SRID) & " And Vehicles.VehicleID = " & CStr(VID) & " And Services.ServiceID = " & CStr(ServiceID) & " And ServiceReminderID = " & CStr(SRRef)
                Else
                    ' client
                    SQL = "Select " + ClientFieldString + " FROM ((Clients LEFT JOIN Vehicles On Clients.ClientID = Vehicles.ClientID) LEFT JOIN ClientCats On Clients.ClientCatID = ClientCats.ClientCatID) WHERE Clients.ClientID = " & CStr(SRID)
                    ' Without a valid vehicle ID, the LEFT JOIN can return one row per vehicle;
                    ' only Rows(0) is used below.
                    If ValidID(VID) Then SQL += " And Vehicles.VehicleID = " & CStr(VID)
                End If
                If MySQLQuickQuery(SQL, DT, False) Then
                    With DT.Rows(0)
                        Count += 1
                        Dim ClientRec As String = ""
                        For Cnt = LBound(CSVFields) To UBound(CSVFields)
                            If Not ClientRec = "" Then ClientRec += vbTab
                            ' With ClientOnlyCheck set, indexes 24 and up (Registration onward)
                            ' are left empty. Their tab is still added first, so columns stay
                            ' aligned with the header.
                            If Not ((RF.ClientOnlyCheck = True) And (Cnt >= 24)) Then
                                ' The value written under the Next Service Due header depends on
                                ' the mode, checked in this order: reminder service name, then
                                ' "Booking", then "Estimate", then the stored column.
                                If ClientFields(Cnt) = "NextServiceType" Then ' handle replacement specials
                                    If RF.SRCheck Then
                                        ClientRec &= .Item("Service")
                                    ElseIf RF.BCheck Then
                                        ClientRec += "Booking"
                                    ElseIf RF.EstCheck Then
                                        ClientRec += "Estimate"
                                    Else
                                        ClientRec &= .Item("NextServiceType")
                                    End If
                                ElseIf ClientFields(Cnt) = "NextServiceDate" Then ' handle replacement specials
                                    If RF.SRCheck Then
                                        ' Reminder mode takes the reminder's DateOn. Booking and
                                        ' estimate modes use the date from grid column 12.
                                        ClientRec += GetDateStringFromMyDate(CInt(.Item("DateOn")))
                                    ElseIf RF.BCheck Then
                                        ClientRec += GetDateStringFromMyDate(RecDate)
                                    ElseIf RF.EstCheck Then
                                        ClientRec += GetDateStringFromMyDate(RecDate)
                                    Else
                                        ClientRec += GetDateStringFromMyDate(GetInteger(.Item("NextServiceDate")))
                                    End If
                                ElseIf InStr(CSVFields(Cnt), "Date") <> 0 Then ' convert ymd to dmy
                                    ClientRec += GetDateStringFromMyDate(GetInteger(.Item(ClientFields(Cnt))))
                                Else
                                    ClientRec &= .Item(ClientFields(Cnt))
                                End If
                            End If
                        Next Cnt

                        ' add business heading
                        ClientRec += BusinessHeading

                        ' Only CRLF pairs are replaced, so a multi-line address still ends up on
                        ' this record's single line.
                        ClientRec = ClientRec.Replace(vbCrLf, " ") ' replace carriage returns not to mess up output
                        ' Each record starts on a new line after the header, so the file has no
                        ' trailing line break.
                        Rec += vbCrLf + ClientRec

                    End With
                End If
                ' Runs whether or not the query succeeded.
                CleanupDT(DT)
            End If
        Next RowCnt

        ' output file
        MyWriteFile(FileName, Rec, False) ' write it into a file

        ' open the file if selected
        If WordLink.Checked = True And DocList.SelectedIndex > -1 Then
            ' Launches the document selected in DocList, not the extract just written.
            LaunchURL(SavePath + "\" & DocList.Items(DocList.SelectedIndex))
        Else
            MyMsgBox("Extract To file '" + FileName + "' successful.", "Extract Successful", False, "")
        End If

        Return True ' all good
    End Function

#End Region ' Text Export Functions

    ''' <summary>
    ''' Keeps DocList enabled only while WordLink is ticked.
    ''' </summary>
    Private Sub WordLink_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles WordLink.CheckedChanged

        ' check/uncheck link
        CheckLink()

    End Sub
End Class

#Region "Structures"


#End Region ' Structures

#Region "Enumerations"


#End Region ' Enumerations
#Region "Classes"


#End Region ' Classes
