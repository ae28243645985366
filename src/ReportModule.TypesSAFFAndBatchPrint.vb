' Builds a superannuation contribution CSV (a SAFF file) from payroll data for a date range and a
' set of employees, and holds the small data classes, a serial-port wrapper and the batch-print
' state routines that share this module. DoSAFF works in two phases: phase 1 only asks for
' criteria and returns, while any other phase builds the file. The build first adds up employer
' and employee super amounts for each employee and fund pair, then writes a header block and one
' row per pair into the first unused numbered file in the SAFF folder. The batch-print routines
' all read and write the shared BatchPrintJob. Initialise names a batch, SetOptions adds a printer
' and copy count, the two Is functions report which stage has been reached, and Clear resets
' everything.
Imports Automation.ReportModule
Imports System.IO.Ports
Imports MySql.Data.MySqlClient
Imports Automation.Accounting
Imports Automation.FormUtilModule
Imports Automation.MySQLModule
Imports Automation.reporting
Imports Automation.UtilModule
Imports Automation.Glob
Imports Stimulsoft.Report
Imports Syncfusion.Windows.Forms.Tools
Imports System.Runtime.InteropServices.JavaScript.JSType
Imports Stimulsoft.Base

Partial Module ReportModule

    Private Class ReportInfoType
        Public Tablename As String
        Public DT As DataTable
    End Class

    ''' <summary>
    ''' Every field defaults to False or an empty string, so a new instance carries no options until
    ''' a caller sets them.
    ''' </summary>
    Public Class ReportOptionsType
        Public BlankDesc As Boolean = False
        Public PDFFile As String = ""
        Public PrintOnly As Boolean = False
        Public Duplicate As Boolean = False
        Public FirstPageOnly As Boolean = False
        Public NewDescription As String = ""
    End Class

    Private Class SupplierListType
        Public SupplierID As Integer
        Public FullSupplier As String
        Public SubOfID As Integer
    End Class

    Private Class AgeAllocType
        Public SupplierID As Integer
        Public GoesTo As String
        Public Amt As Decimal
    End Class

    Private Class BPType
        Public PaymentID As Integer
        Public Amt As Decimal
    End Class

    Public Class JidListType
        'This gives some info about the Jids being looked at for Quotes
        Public JobID As Integer
        Public JDate As Date
        Public IsJobClosed As Boolean
    End Class

    Private Class ChecklistItemType
        Public AAItemID As Integer
        Public TheItem As String
        Public Pass As String
        Public Fail As String
        Public NA As String
        Public ShowPFN As Boolean
    End Class

    ''' <summary>
    ''' Wraps a SerialPort fixed at 8 data bits, no parity, one stop bit and no handshake. Each
    ''' method returns a Boolean and passes any exception to HandleException rather than throwing
    ''' it.
    ''' </summary>
    Public Class MySerialPort

        Private WithEvents TheSerialPort As SerialPort

        ''' <summary>
        ''' The constructor only configures the port and does not open it, so OpenPort must succeed
        ''' before SendData can return True.
        ''' </summary>
        Sub New(PortName As String, BaudRate As Integer)
            Me.TheSerialPort = New SerialPort(PortName)
            Me.TheSerialPort.BaudRate = BaudRate
            Me.TheSerialPort.Parity = Parity.None
            Me.TheSerialPort.DataBits = 8
            Me.TheSerialPort.StopBits = StopBits.One
            Me.TheSerialPort.Handshake = Handshake.None
        End Sub

        Public Function OpenPort() As Boolean
            'Return True if successful
            Try
                ' A False result here covers both a port that was already open and an exception
                ' caught below.
                If Not Me.TheSerialPort.IsOpen() Then
                    Me.TheSerialPort.Open()
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                HandleException(ex, "while opening " & Me.TheSerialPort.PortName, "", "OpenPort")
                Return False
            End Try
        End Function

        Public Function ClosePort() As Boolean
            'Return True if successful
            Try
                ' Closing a port that is already closed also returns False, the same as a failed
                ' close.
                If Me.TheSerialPort.IsOpen() Then
                    Me.TheSerialPort.Close()
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                HandleException(ex, "while closing " & Me.TheSerialPort.PortName, "", "ClosePort")
                Return False
            End Try
        End Function

        Public Function SendData(ByVal data As String) As Boolean
            'Return True if successful, False otherwise
            Try
                ' The string is written as given, with no line terminator added; on a closed port
                ' nothing is sent and False comes back.
                If Me.TheSerialPort.IsOpen() Then
                    Me.TheSerialPort.Write(data)
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                HandleException(ex, "while writing to " & Me.TheSerialPort.PortName, "", "SendData")
                Return False
            End Try
        End Function

    End Class

    Public Class DayHoursType
        Public TheDate As Integer
        Public hours As Double
    End Class

    Private Class EDetailsType
        Public EName As String
        Public Avail As Double
        Public Charged As Double
        Public Actual As Double
        Public Worth As Decimal
        Public Done As Boolean
    End Class

    ''' <summary>
    ''' Holds one employee and fund pair. ErCont collects the employer amounts from Payments.Super
    ''' and EeCont the employee amounts from PayrollItems.
    ''' </summary>
    Private Class EmpSuperType
        Public EmployeeID As Integer
        Public FundID As Integer
        Public EeCont As Decimal
        Public ErCont As Decimal
    End Class

    ''' <summary>
    ''' This is the shape of BatchPrintJob. An empty Batchname, an empty printer and zero copies
    ''' together mean no batch is in progress.
    ''' </summary>
    Public Class BatchPrintType
        Public Batchname As String
        Public ThePrinter As String
        Public TheCopies As Integer
    End Class

    ''' <summary>
    ''' Collects amounts into es over two queries, then turns each entry into one CSV row. Nothing
    ''' is written to disk until every row has been built.
    ''' </summary>
    Public Sub DoSAFF(ByVal Phase As Integer)
        Dim es As List(Of EmpSuperType)
        Dim EmpSuper As EmpSuperType
        Dim DT1, DT2, DT3 As DataTable
        Dim e, i As Integer
        Dim EmployerTotal As Decimal
        Dim GrandTotal As Decimal = 0
        Dim Here As String
        Dim SAFFName As String
        Dim SAFFDir As String
        Dim Here2 As String
        Dim NewName As String
        Dim LineNo As Integer

        ' Any phase other than 1 goes on to build the file, using ReportSD, ReportED and
        ' HaveSelectedEmployee as they stand at that moment.
        If Phase = 1 Then
            GetReportCriteria({"DateRange", "Employees"}.ToList)
            Exit Sub
        End If

        Dim Emp2 As String = ""
        ' Hidden employees are filtered out in SQL unless the EmployeesHidden criterion is
        ' present. The clause starts with AND so it can be added after the date and amount
        ' conditions.
        If Not HaveReportCriteria("EmployeesHidden") Then Emp2 = " AND Employees.Hidden = False"

        DT1 = Nothing
        DT2 = Nothing
        DT3 = Nothing

        es = New List(Of EmpSuperType)

        Dim Summary As String = ""

        'Find the next unused file name in the SAFF folder
        SAFFDir = AppDotPath() & "\SAFF\"
        MyDirectoryCreate(SAFFDir)
        Dim FileNo As Integer = 0
        ' Takes the lowest number whose file is missing, starting at 1. If only SAFF002.CSV
        ' exists, SAFF001.CSV is chosen; if SAFF001 and SAFF002 both exist, the result is
        ' SAFF003.CSV.
        Do
            FileNo += 1
            SAFFName = "SAFF" & Format(FileNo, "000") & ".CSV"
        Loop While MyFileExists(SAFFDir & SAFFName)
        Here2 = SAFFDir & SAFFName

        'Get the ER component of superannuation, from the Payments table (from Commissions)
        If MySQLQuickQuery("Select Payments.EmployeeID,Payments.EmployerFundID AS `PayFundID`,Employees.EmployerFundID AS `BackupFundID`,Sum(Super) AS `SSuper` FROM (Payments INNER JOIN Employees ON Payments.EmployeeID = Employees.EmployeeID) WHERE PaymentDate >= " & ReportSD & " AND PaymentDate <= " & ReportED & " AND Super <> 0 " & Emp2 & " GROUP BY Payments.EmployeeID,Payments.EmployerFundID,Employees.EmployerFundID", DT1, False) Then
            ' The query groups by both the payment fund and the employee's fund, so two rows can
            ' end up on the same fund after the fallback below. The search that follows merges
            ' them into one entry.
            For df As Integer = 0 To DT1.Rows.Count - 1
                With DT1.Rows(df)
                    If HaveSelectedEmployee(.Item("EmployeeID")) Then
                        e = .Item("EmployeeID")
                        i = .Item("PayFundID")
                        ' The payment's own fund is used when it is a valid ID; otherwise the
                        ' employee's default employer fund is used. For example, rows with
                        ' PayFundID 5, and with PayFundID 0 and BackupFundID 5, both add to fund
                        ' 5.
                        If Not ValidID(i) Then i = .Item("BackupFundID")
                        'Need to add up all the payments for that employee and fund
                        Dim Found As Boolean = False
                        For Each EmpSuper In es
                            If EmpSuper.EmployeeID = e And EmpSuper.FundID = i Then
                                'Just add to this entry in the list
                                Found = True
                                EmpSuper.ErCont += .Item("SSuper")
                                Exit For
                            End If
                        Next
                        If Not Found Then
                            'Add a new entry to the list
                            EmpSuper = New EmpSuperType
                            EmpSuper.EmployeeID = e
                            EmpSuper.FundID = i
                            EmpSuper.ErCont = .Item("SSuper")
                            es.Add(EmpSuper)
                        End If
                    End If
                End With
            Next
        End If

        'Next, additional to the ER amount, get the EE component of superannuation, from PayrollItems entries with PayTypeID = 24
        If MySQLQuickQuery("Select Payments.EmployeeID,Payments.EmployeeFundID AS `PayFundID`,Employees.EmployeeFundID AS `BackupFundID`,Sum(Total) AS `STotal` FROM ((Payments INNER JOIN Employees ON Payments.EmployeeID = Employees.EmployeeID) INNER JOIN PayrollItems ON Payments.PaymentID = PayrollItems.PaymentID) WHERE PayTypeID = 24 AND PaymentDate >= " & ReportSD & " AND PaymentDate <= " & ReportED & " AND Total <> 0 " & Emp2 & " GROUP BY Payments.EmployeeID,Payments.EmployeeFundID,Employees.EmployeeFundID", DT1, False) Then
            ' This pass resolves funds through the EmployeeFundID columns. An entry carries both
            ' components only when the employee fund and the employer fund resolve to the same ID;
            ' otherwise the employee amount gets its own line.
            For df As Integer = 0 To DT1.Rows.Count - 1
                With DT1.Rows(df)
                    If HaveSelectedEmployee(.Item("EmployeeID")) Then
                        e = .Item("EmployeeID")
                        i = .Item("PayFundID")
                        If Not ValidID(i) Then i = .Item("BackupFundID")
                        'Need to add up all the payments for that employee and fund
                        Dim Found As Boolean = False
                        For Each EmpSuper In es
                            If EmpSuper.EmployeeID = e And EmpSuper.FundID = i Then
                                'Just add to this entry in the list
                                Found = True
                                EmpSuper.EeCont += .Item("STotal")
                                Exit For
                            End If
                        Next
                        If Not Found Then
                            'Add a new entry to the list
                            EmpSuper = New EmpSuperType
                            EmpSuper.EmployeeID = e
                            EmpSuper.FundID = i
                            EmpSuper.EeCont = .Item("STotal")
                            es.Add(EmpSuper)
                        End If
                    End If
                End With
            Next
        End If

        'Go through the list of employee/fund pairs, and create the records
        Here = ""
        ' Three header lines come first: a version line, the section headings and the column
        ' names. The column names run from here to the line break at the end of the last column,
        ' and each data row must keep this column order.
        Here = Here & "VERSION,1.0,NEGATIVES SUPPORTED,false,FILE ID,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,," & vbCrLf
        Here = Here & "LINE ID,HEADER,,,,SENDER,,,,,,,PAYER,,,,,PAYEE/RECEIVER,,,,,,,,,,,,EMPLOYER,,,,SUPER FUND MEMBER COMMON,,,,,,,,,,,,,,,,,,,,,,,,SUPER FUND MEMBER CONTRIBUTIONS,,,,,,,,,,SUPER FUND MEMBER REGISTRATION,,,,,,,,,,,,,,,,DEFINED BENEFITS CONTRIBUTIONS,,,,,,,,,,,,,,,,DEFINED BENEFITS REGISTRATION,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,," & vbCrLf
        Here = Here & "ID,SourceEntityID,SourceEntityIDType,SourceElectronicServiceAddress,ElectronicErrorMessaging,ABN,Organisational Name Text,Family Name,Given Name,Other Given Name,E-mail Address Text,Telephone Minimal Number,ABN,Organisational Name Text,BSB Number,Account Number,Account Name Text,ABN,USI,Organisational Name Text,TargetElectronicServiceAddress,Payment Method Code,Transaction Date,Payment/Customer Reference Number,Bpay Biller Code,Payment Amount,BSB Number,Account Number,"
        Here = Here & "Account Name Text,ABN,Location ID,Organisational Name Text,Superannuation Fund Generated Employer Identifier,TFN ,Person Name Title Text,Person Name Suffix text,Family Name,Given Name,Other Given Name,Sex Code,Birth Date,Address Usage Code,Address Details Line 1 Text,Address Details Line 2 Text,Address Details Line 3 Text,Address Details Line 4 Text,Locality Name Text,Postcode Text,State or Territory Code,Country Code,E-mail Address Text,Telephone Minimal Number Landline,"
        Here = Here & "Telephone Minimal Number Mobile,Member Client Identifier,Payroll Number Identifier,Employment End Date,Employment End Reason Text,Pay Period Start Date,Pay Period End Date,Superannuation Guarantee Amount,Award or Productivity Amount,Personal Contributions Amount,Salary Sacrificed Amount,Voluntary Amount,Spouse Contributions Amount,Child Contributions Amount,Other Third Party Contributions Amount,Employment Start Date,At Work Indicator,Annual Salary for Benefits Amount,"
        Here = Here & "Annual Salary for Contributions Amount,Annual Salary for Contributions Effective Start Date,Annual Salary for Contributions Effective End Date,Annual Salary for Insurance Amount,Weekly Hours Worked Number,Occupation Description,Insurance Opt Out Indicator,Fund Registration Date,Benefit Category Text,Employment Status Code,Super Contribution Commence Date,Super Contribution Cease Date,Member Registration Amendment Reason Text,Defined Benefit Member Pre Tax Contribution,"
        Here = Here & "Defined Benefit Member Post Tax Contribution,Defined Benefit Employer Contribution,Defined Benefit Notional Member Pre Tax Contribution,Defined Benefit Notional Member Post Tax Contribution,Defined Benefit Notional Employer Contribution,Ordinary Time Earnings,Actual Periodic Salary or Wages Earned,Superannuable Allowances Paid,Notional Superannuable Allowances,Service Fraction,Service Fraction Effective Date,Full Time Hours,Contracted Hours,Actual Hours Paid,"
        Here = Here & "Employee Location Identifier,Service Fraction,Service Fraction Start Date,Service Fraction End Date,Defined Benefit Employer Rate,Defined Benefit Employer Rate Start Date,Defined Benefit Employer Rate End Date,Defined Benefit Member Rate,Defined Benefit Member Rate Start Date,Defined Benefit Member Rate End Date,Defined Benefit Annual Salary 1,Defined Benefit Annual Salary 1 Start Date,Defined Benefit Annual Salary 1 End Date,Defined Benefit Annual Salary 2,"
        Here = Here & "Defined Benefit Annual Salary 2 Start Date,Defined Benefit Annual Salary 2 End Date,Defined Benefit Annual Salary 3,Defined Benefit Annual Salary 3 Start Date,Defined Benefit Annual Salary 3 End Date,Defined Benefit Annual Salary 4,Defined Benefit Annual Salary 4 Start Date,Defined Benefit Annual Salary 4 End Date,Defined Benefit Annual Salary 5,Defined Benefit Annual Salary 5 Start Date,Defined Benefit Annual Salary 5 End Date,Leave Without Pay Code,"
        Here = Here & "Leave Without Pay Code Start Date,Leave Without Pay Code End Date,Annual Salary for Insurance Effective Date,Annual Salary for Benefits Effective Date,Employee Status Effective Date,Employee Benefit Category Effective Date,Employee Location Identifier,Employee Location Identifier Start Date,Employee Location Identifier End Date" & vbCrLf

        ' LineNo numbers the rows from 1 in the order of es, which is first-pass pairs followed by
        ' new second-pass pairs. It also feeds the payment reference below.
        LineNo = 0
        For Each EmpSuper In es
            LineNo += 1
            e = EmpSuper.EmployeeID
            i = EmpSuper.FundID

            ' Every lookup failure jumps to Failed before MyWriteFile runs, so a failed run leaves
            ' no partial file and writes no log.
            If Not MySQLQuickQuery("Select * FROM Employees WHERE EmployeeID = " & e, DT2, False) Then
                MyMsgBox("Unable to find record for employee " & e & ". Cannot continue.", "Automation", False, "")
                GoTo Failed
            End If
            ' Inside the nested With block, .Item refers to the fund row. After that block ends,
            ' .Item refers back to this employee row.
            With DT2.Rows(0)

                If Not MySQLQuickQuery("Select * FROM Funds WHERE FundID = " & i, DT3, False) Then
                    MyMsgBox("Unable to find fund record for the employee " & GetEmployeeDetails(DT2.Rows(0), False) & ". Cannot continue.", "Automation", False, "")
                    GoTo Failed
                End If
                Dim TheFund, TheMemberNo, ABN, USI, SuperPayMethod, BPAYBillerCode, SuperAccountName, SuperBSB, SuperAccountNumber As String
                With DT3.Rows(0)
                    TheFund = .Item("Fund")
                    TheMemberNo = .Item("MemberNo")
                    ABN = NoSpaces(.Item("ABN"))
                    USI = NoSpaces(.Item("USI"))
                    SuperPayMethod = .Item("Method")
                    BPAYBillerCode = NoSpaces(.Item("BPAYBiller"))
                    SuperAccountName = .Item("AccountName")
                    SuperBSB = NoSpaces(.Item("BSB"))
                    SuperAccountNumber = NoSpaces(.Item("AccountNumber"))
                    ' A missing ABN or USI on any one fund stops the whole file, not just that
                    ' line.
                    If ABN = "" Or USI = "" Then
                        MyMsgBox("No ABN and/or USI is specified for the super fund '" & TheFund & "' for the employee " & GetEmployeeDetails(DT2.Rows(0), False) & ". Cannot continue.", "Automation", False, "")
                        GoTo Failed
                    End If
                End With
                ' GrandTotal adds up both components across all lines and is used only in the log
                ' text.
                EmployerTotal = EmpSuper.EeCont + EmpSuper.ErCont
                GrandTotal += EmployerTotal
                Summary = Summary & "Line " & LineNo & ": " & GetEmployeeDetails(DT2.Rows(0), False) & ", " & TheFund & ", " & FormatCurrency(EmployerTotal) & vbCrLf

                ' Fields are appended in header order: line ID, sender, payer, payee, employer,
                ' then member details. Each field ends with a comma, including empty ones.
                Here = Here & LineNo & ","
                Here = Here & NoSpaces(SiteABN) & ","
                Here = Here & "urn:oasis:tc:ebcore:partyid-type:ABN:0151,"
                Here = Here & "mygateway,"
                Here = Here & "true,"
                Here = Here & NoSpaces(SiteABN) & ","
                Here = Here & Flatten(Sitename) & ","
                ' SiteContact is split at its first space. "First Middle Last" gives the first
                ' name "First" and the last name "Middle Last"; a value with no space becomes the
                ' last name, with "Unspecified" as the first name.
                Dim i2 As Integer = InStr(SiteContact, " ")
                Dim SiteContactFirstName, SiteContactLastName As String
                If i2 <> 0 Then
                    SiteContactFirstName = Left(SiteContact, i2 - 1)
                    SiteContactLastName = Right(SiteContact, Len(SiteContact) - i2)
                Else
                    SiteContactLastName = SiteContact
                    SiteContactFirstName = "Unspecified"
                End If
                Here = Here & SiteContactLastName & ","
                Here = Here & SiteContactFirstName & ","
                Here = Here & ","
                Here = Here & SiteEmail & ","
                Here = Here & SitePhone & ","
                Here = Here & NoSpaces(SiteABN) & ","
                Here = Here & Flatten(Sitename) & ","
                Here = Here & BankBranch & ","
                Here = Here & BankAccountNumber & ","
                Here = Here & BankAccountName & ","
                Here = Here & ABN & ","
                Here = Here & USI & ","
                Here = Here & TheFund & ","
                Here = Here & "gateway,"
                Here = Here & SuperPayMethod & ","
                Here = Here & Date.Now.ToString("yyyy-MM-dd") & ","
                Here = Here & NoSpaces(SiteABN) & Date.Now.ToString("MMdd") & Format(LineNo, "000") & ","
                Here = Here & BPAYBillerCode & ","
                ' The payment amount is the employer and employee amounts combined, the same value
                ' added into GrandTotal.
                Here = Here & (EmpSuper.ErCont + EmpSuper.EeCont) & ","
                Here = Here & SuperBSB & ","
                Here = Here & SuperAccountNumber & ","
                Here = Here & SuperAccountName & ","

                Here = Here & NoSpaces(SiteABN) & ","
                Here = Here & ","
                Here = Here & Flatten(Sitename) & ","
                Here = Here & ","
                ' From here .Item reads the employee row, starting the member section with the
                ' TFN.
                Here &= .Item("TFN") & ","
                Here &= ","
                Here &= ","
                Here &= .Item("ELastName") & ","
                Here &= .Item("EFirstName") & ","
                Here &= .Item("MiddleInitial") & ","
                ' Male becomes 1 and Female becomes 2. Any other value leaves the Sex Code field
                ' empty but still followed by its comma.
                If .Item("EGender") = "Male" Then Here &= "1"
                If .Item("EGender") = "Female" Then Here &= "2"
                Here &= ","
                Here &= Format(GetDateFromMyDate(.Item("DOB"), ""), "yyyy-MM-dd") & ","
                Here &= "RES,"
                ' The address is split on line breaks and fills up to four address fields. Missing
                ' lines are left empty and any lines beyond the fourth are dropped. Split always
                ' returns at least one element, so Sp(ThisLine) is safe for the first line.
                Dim Sp() As String = Split(.Item("Address"), vbNewLine)
                Dim ThisLine As Integer = LBound(Sp)
                Dim Line As String = ""
                Here = Here & Sp(ThisLine) & ","
                ThisLine += 1
                If ThisLine <= UBound(Sp) Then
                    Line = Sp(ThisLine)
                Else
                    Line = ""
                End If
                Here = Here & Line & ","
                ThisLine += 1
                If ThisLine <= UBound(Sp) Then
                    Line = Sp(ThisLine)
                Else
                    Line = ""
                End If
                Here = Here & Line & ","
                ThisLine += 1
                If ThisLine <= UBound(Sp) Then
                    Line = Sp(ThisLine)
                Else
                    Line = ""
                End If
                Here = Here & Line & ","
                Here &= .Item("Suburb") & ","
                Here &= .Item("PostCode") & ","
                Here &= .Item("State") & ","
                Here &= "au,"
                Here &= .Item("Email") & ","
                Here &= .Item("Phone") & ","
                Here &= .Item("Mobile") & ","
                Here &= TheMemberNo & ","
                Here &= .Item("EmployeeNumber") & ","
                Here &= ","
                Here &= ","
                ' The pay period start and end dates come from the report range and are the same
                ' for every row.
                Here &= GetDateFromMyDate(ReportSD, "").ToString("yyyy-MM-dd") & ","
                Here &= GetDateFromMyDate(ReportED, "").ToString("yyyy-MM-dd") & ","
                ' The employer amount goes in Superannuation Guarantee Amount and Award or
                ' Productivity is left blank. The employee amount goes in Personal Contributions
                ' when SalarySacrifice is off and in Salary Sacrificed when it is on, so exactly
                ' one of those two fields is filled.
                Here = Here & EmpSuper.ErCont & ","
                Here &= ","
                If Not GetBoolean(.Item("SalarySacrifice")) Then
                    Here = Here & EmpSuper.EeCont & ","
                Else
                    Here &= ","
                End If
                If GetBoolean(.Item("SalarySacrifice")) Then
                    Here = Here & EmpSuper.EeCont & ","
                Else
                    Here &= ","
                End If
                Here &= ","
                Here &= ","
                Here &= ","
                Here &= ","
                ' The remaining registration and defined-benefit columns are all left empty.
                Here &= ",,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,"

                Here = Here & vbNewLine
            End With

        Next EmpSuper

        ' The file is written only after every row has been built, so an earlier GoTo Failed
        ' leaves no file behind.
        MyWriteFile(Here2, Here, True)

        ' NewName is the log text, not a file name. It holds the path, the file size, the grand
        ' total, the period and the per-line summary.
        NewName = "SAFF File: " & Here2 & vbCrLf
        NewName = NewName & "File size: " & ShowFileSize(FileLen(Here2)) & vbCrLf
        NewName = NewName & "Total: " & FormatCurrency(GrandTotal) & vbCrLf
        NewName = NewName & "Period: " & GetDateStringFromMyDate(ReportSD) & " - " & GetDateStringFromMyDate(ReportED) & vbCrLf
        NewName = NewName & vbCrLf
        NewName = NewName & Summary

        CreateLog("SAFF", NewName)

        MyMsgBox("SAFF file created.", "Automation", False, "")

        ' ToList takes a snapshot of the open SAFFForm windows, and each one refreshes its grid so
        ' the new file appears.
        For Each sf As SAFFForm In Application.OpenForms.OfType(Of SAFFForm).ToList
            sf.RefreshSAFFgrid()
        Next
        Exit Sub

' This is reached only through GoTo from the employee, fund or ABN/USI checks, after a message
' naming the problem has been shown.
Failed:
        MyMsgBox("SAFF file was not created.", "Automation", False, "")

    End Sub

    ''' <summary>
    ''' Setting the name and clearing the printer and copies puts the state where
    ''' BatchPrintIsPrepped is True and BatchPrintIsOngoing is False.
    ''' </summary>
    Public Sub BatchPrintInitialise(ByVal Batchname As String)
        BatchPrintJob.Batchname = Batchname
        BatchPrintJob.ThePrinter = ""
        BatchPrintJob.TheCopies = 0
    End Sub

    ''' <summary>
    ''' This is ignored unless a batch name was set first, so options cannot start a batch by
    ''' themselves.
    ''' </summary>
    Public Sub BatchPrintSetOptions(ThePrinter As String, TheCopies As Integer)
        If BatchPrintJob.Batchname = "" Then Exit Sub
        BatchPrintJob.ThePrinter = ThePrinter
        BatchPrintJob.TheCopies = TheCopies
    End Sub

    Public Sub BatchPrintClear()
        BatchPrintJob.Batchname = ""
        BatchPrintJob.ThePrinter = ""
        BatchPrintJob.TheCopies = 0
    End Sub

    ''' <summary>
    ''' After Clear, both checks are False; after Initialise, only this one is True. An empty
    ''' printer with a nonzero copy count makes both checks False.
    ''' </summary>
    Public Function BatchPrintIsPrepped() As Boolean
        'Returns True if all we have specified is the Batchname
        Return BatchPrintJob.Batchname <> "" And BatchPrintJob.ThePrinter = "" And BatchPrintJob.TheCopies = 0
    End Function

    ''' <summary>
    ''' This becomes True only after SetOptions has supplied a non-empty printer and a nonzero copy
    ''' count to a named batch.
    ''' </summary>
    Public Function BatchPrintIsOngoing() As Boolean
        'Return True if Batchname has been set, and we have the other two pieces of information
        Return BatchPrintJob.Batchname <> "" And BatchPrintJob.ThePrinter <> "" And BatchPrintJob.TheCopies <> 0
    End Function

End Module
