Module STPModule

    ''' <summary>
    ''' The JobMaker codes of one pay: nomination (NOMA/NOMX), re-nomination (RENA/RENX) and the
    ''' minimum-hours declaration for periods 1 to 8 (MINA/MINX).
    ''' </summary>
    Public Class JobMakerType
        Public NOMA As Boolean
        Public NOMX As Boolean
        Public RENA As Boolean
        Public RENX As Boolean
        Public MINA(8) As Boolean
        Public MINX(8) As Boolean
    End Class

    ''' <summary>
    ''' Reads the codes kept in Payments.ExtraCodes (e.g. "NOMA,MINA3") into a fresh JM.
    ''' </summary>
    Public Sub JobMaker_Init(ByRef JM As JobMakerType, Codes As String)
        JM = New JobMakerType
        For Each C As String In Split(UCase(If(Codes, "")), ",")
            C = Trim(C)
            Select Case C
                Case "NOMA" : JM.NOMA = True
                Case "NOMX" : JM.NOMX = True
                Case "RENA" : JM.RENA = True
                Case "RENX" : JM.RENX = True
                Case Else
                    If C Like "MINA[1-8]" Then JM.MINA(CInt(Right(C, 1))) = True
                    If C Like "MINX[1-8]" Then JM.MINX(CInt(Right(C, 1))) = True
            End Select
        Next
    End Sub

    ''' <summary>
    ''' The codes of JM as JobMaker_Init reads them, comma separated; "" when none is set.
    ''' </summary>
    Public Function JobMaker_CalcCodes(JM As JobMakerType) As String
        Dim Codes As New List(Of String)
        If JM.NOMA Then Codes.Add("NOMA")
        If JM.NOMX Then Codes.Add("NOMX")
        If JM.RENA Then Codes.Add("RENA")
        If JM.RENX Then Codes.Add("RENX")
        For I As Integer = 1 To 8
            If JM.MINA(I) Then Codes.Add("MINA" & I)
            If JM.MINX(I) Then Codes.Add("MINX" & I)
        Next
        Return String.Join(",", Codes)
    End Function

    ''' <summary>
    ''' Payments.STPStatus, in the order of PayrollListForm's status box.
    ''' </summary>
    Public Function STPStatusString(Status As Integer) As String
        Select Case Status
            Case 0 : Return "Outstanding"
            Case 1 : Return "Failed"
            Case 2 : Return "Pending"
            Case 3 : Return "Rejected"
            Case 4 : Return "Partial"
            Case 5 : Return "Warnings"
            Case 6 : Return "Accepted"
            Case Else : Return "Unknown"
        End Select
    End Function

    Private Const STPURL As String = "https://www.vendorcloud.example/stp/"

    ''' <summary>
    ''' Sends one payroll payment to the tax office as a pay event, through the vendor's STP service.
    ''' With Update the event is lodged and the payment's STPStatus follows the answer (2 pending, or
    ''' 1 failed when the service refuses it); without it the service only checks the event. Test
    ''' sends to the tax office's test service. True when the service took the event.
    ''' </summary>
    Public Function STP_Send(PayrollID As Integer, Update As Boolean, Test As Boolean) As Boolean
        Dim DT As DataTable = Nothing
        Dim P As New Dictionary(Of String, Object) From {{"@PaymentID", PayrollID}}
        If Not MySQLQuickQuery("Select Payments.*,ELastName,EFirstName,MiddleInitial,EmployeeNumber,TFN,DOB,Address,Suburb,State,PostCode," &
                               "IncomeStream,CountryCode,ConABN FROM Payments INNER JOIN Employees ON Payments.EmployeeID = Employees.EmployeeID " &
                               "WHERE PaymentID = @PaymentID", DT, False, P) Then
            MyMsgBox("Unable to find payroll transaction " & PayrollID & ".", "Automation", False, "")
            Return False
        End If
        Dim R As DataRow = DT.Rows(0)

        ' Year-to-date figures run from the start of the financial year to this payment's date.
        Dim YTD As DataTable = Nothing
        P.Add("@EmployeeID", R("EmployeeID"))
        P.Add("@FromDate", GetFinancialYear(GetInteger(R("PaymentDate"))))
        P.Add("@ToDate", GetInteger(R("PaymentDate")))
        MySQLQuickQuery("Select Sum(Gross) AS `YTDGross`,Sum(Tax) AS `YTDTax`,Sum(Super) AS `YTDSuper` FROM Payments " &
                        "WHERE EmployeeID = @EmployeeID AND PaymentDate >= @FromDate AND PaymentDate <= @ToDate", YTD, False, P)

        Dim E As String = ""
        Dim Add = Sub(Key As String, Value As Object) E &= Key & "=" & Flatten(CStr(If(IsDBNull(Value), "", Value))) & vbLf
        Dim Money = Function(Value As Object) GetCurrency(Value).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
        Add("PayerABN", NumbersOnly(SiteABN))
        Add("PayerBranch", SiteABNBranch)
        Add("PayerName", Sitename)
        Add("PaymentID", PayrollID)
        Add("PaymentDate", R("PaymentDate"))
        Add("PeriodStart", R("PFromDate"))
        Add("PeriodEnd", R("PToDate"))
        Add("UpdateEvent", GetInteger(R("IsUpdate")))
        Add("Final", If(GetBoolean(R("IsFinal")), 1, 0))
        Add("PayeeID", R("EmployeeID"))
        Add("PayeeNumber", R("EmployeeNumber"))
        Add("TFN", NumbersOnly(R("TFN").ToString))
        Add("FirstName", R("EFirstName"))
        Add("MiddleName", R("MiddleInitial"))
        Add("LastName", R("ELastName"))
        Add("DOB", R("DOB"))
        Add("Address", R("Address"))
        Add("Suburb", R("Suburb"))
        Add("State", R("State"))
        Add("PostCode", R("PostCode"))
        Add("IncomeStream", R("IncomeStream"))
        Add("CountryCode", R("CountryCode"))
        Add("ContractorABN", NumbersOnly(R("ConABN").ToString))
        Add("Gross", Money(R("Gross")))
        Add("Tax", Money(R("Tax")))
        Add("Super", Money(R("Super")))
        Add("Net", Money(R("PaymentAmount")))
        Add("JobMaker", R("ExtraCodes"))
        If DTHasResults(YTD) Then
            Add("YTDGross", Money(YTD.Rows(0)("YTDGross")))
            Add("YTDTax", Money(YTD.Rows(0)("YTDTax")))
            Add("YTDSuper", Money(YTD.Rows(0)("YTDSuper")))
        End If
        CleanupDT(DT)
        CleanupDT(YTD)

        Dim PD As New Dictionary(Of String, String) From {
            {"DBName", MySQLGetCurrentDatabaseName()}, {"PayrollID", CStr(PayrollID)},
            {"Update", If(Update, "1", "0")}, {"Test", If(Test, "1", "0")}, {"Event", E}}
        Dim Answer() As String = Split(MyPostURL(STPURL & "send.php", PD), vbTab, 2)

        If Answer(0) = "OK" Then
            If Update Then SetSTPStatus(PayrollID, 2)
            Return True
        End If
        If Answer(0) = "ERROR" And Update Then SetSTPStatus(PayrollID, 1)
        MyMsgBox("STP send for payroll transaction " & PayrollID & " failed: " & Answer(UBound(Answer)), "Automation", False, "")
        Return False
    End Function

    ''' <summary>
    ''' Asks the vendor's STP service how the tax office has dealt with a payment sent before
    ''' (SubmissionID "" for its latest submission) and stores the answer in STPStatus. True when
    ''' an answer came.
    ''' </summary>
    Public Function STP_Check(PayrollID As Integer, SubmissionID As String) As Boolean
        Dim PD As New Dictionary(Of String, String) From {
            {"DBName", MySQLGetCurrentDatabaseName()}, {"PayrollID", CStr(PayrollID)}, {"SubmissionID", SubmissionID}}
        Dim Answer() As String = Split(MyPostURL(STPURL & "check.php", PD), vbTab, 2)
        Dim Status As Integer
        If Not Integer.TryParse(Answer(0), Status) Then
            MyMsgBox("STP check for payroll transaction " & PayrollID & " failed: " & Join(Answer, " "), "Automation", False, "")
            Return False
        End If
        SetSTPStatus(PayrollID, Status)
        Return True
    End Function

    Private Sub SetSTPStatus(PayrollID As Integer, Status As Integer)
        MySQLExecute("UPDATE Payments SET STPStatus = @Status WHERE PaymentID = @PaymentID", False, "", False,
                     New Dictionary(Of String, Object) From {{"@Status", Status}, {"@PaymentID", PayrollID}})
    End Sub

End Module
