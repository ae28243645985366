' Shared helpers for booking and step forms, vehicle readings, recurring bills and journals, text
' formatting and file dialogs. The date helpers take the four start/end text boxes from whichever
' supported form is passed, and either fill them with defaults from the parent diary or validate
' them. Odometer and engine-hour changes are written to the Vehicles table and to open
' non-estimate jobs, then pushed into open forms showing the same vehicle. Recurring bills and
' journals are copied forward: the copy takes the old repeat date as its own date and gets its
' next repeat date from GetRepeatDate. The copy is posted inside a database transaction, and the
' original's repeat is cleared only when posting succeeds. The remaining functions tidy strings
' such as addresses, bank numbers and reference codes, and wrap the standard open and save
' dialogs.
Option Explicit On

Imports System.Drawing.Printing
Imports Automation.FormUtilModule
Imports Automation.MySQLModule
Imports Automation.TransactionModule
Imports Stimulsoft
Imports Syncfusion
Imports TenTec.Windows.iGridLib

Partial Module UtilModule
    ''' <summary>
    ''' Returns True only when all four date/time boxes hold parseable values that form a
    ''' non-reversed range, showing one message for the first problem found. A form that is neither
    ''' a BookingDetailsForm nor a StepFormMaster leaves the boxes Nothing, and the function returns
    ''' False without any message.
    ''' </summary>
    Public Function CheckDateTime(ByVal F As MyBaseFormClass) As Boolean
        Dim TheStartDate As TextBox = Nothing
        Dim TheStartTime As TextBox = Nothing
        Dim TheEndDate As TextBox = Nothing
        Dim TheEndTime As TextBox = Nothing

        ' here we check for a valid time
        If TypeOf (F) Is BookingDetailsForm Then
            TheStartDate = CType(F, BookingDetailsForm).StartDate
            TheStartTime = CType(F, BookingDetailsForm).StartTime
            TheEndDate = CType(F, BookingDetailsForm).EndDate
            TheEndTime = CType(F, BookingDetailsForm).EndTime
        End If

        If TypeOf (F) Is StepFormMaster Then
            TheStartDate = CType(F, StepFormMaster).StartDate
            TheStartTime = CType(F, StepFormMaster).StartTime
            TheEndDate = CType(F, StepFormMaster).EndDate
            TheEndTime = CType(F, StepFormMaster).EndTime
        End If

        If TheStartDate Is Nothing Or TheStartTime Is Nothing Or TheEndDate Is Nothing Or TheEndTime Is Nothing Then
            CheckDateTime = False
        ElseIf TheStartDate.Text = "" Or TheStartTime.Text = "" Then
            MyMsgBox("You must specify a starting date and time.", "Automation")
            CheckDateTime = False
        ElseIf TheEndDate.Text = "" Or TheEndTime.Text = "" Then
            MyMsgBox("You must specify an ending date and time.", "Automation")
            CheckDateTime = False
        Else
            ' The converters signal failure with 0 for a date and -1 for a time. The checks below
            ' test them in the order start date, end date, start time, end time.
            Dim TheStartDateAsMyDate = GetMyDateFromString(TheStartDate.Text)
            Dim TheEndDateAsMyDate = GetMyDateFromString(TheEndDate.Text)
            Dim TheStartTimeAsMyTime = GetMyTimeFromString(TheStartTime.Text)
            Dim TheEndTimeAsMyTime = GetMyTimeFromString(TheEndTime.Text)

            If TheStartDateAsMyDate = 0 Then
                MyMsgBox("Start Date is not valid d/m/y format.", "Automation")
                CheckDateTime = False
            ElseIf TheEndDateAsMyDate = 0 Then
                MyMsgBox("End Date is not valid d/m/y format.", "Automation")
                CheckDateTime = False
            ElseIf TheStartTimeAsMyTime = -1 Then
                MyMsgBox("Start Time is not a valid time format.", "Automation")
                CheckDateTime = False
            ElseIf TheEndTimeAsMyTime = -1 Then
                MyMsgBox("End Time is not a valid time format.", "Automation")
                CheckDateTime = False
            ElseIf TheStartDateAsMyDate > TheEndDateAsMyDate Then
                MyMsgBox("Invalid date range: the Start Date is after the End Date.", "Automation")
                CheckDateTime = False
            ElseIf TheStartDateAsMyDate = TheEndDateAsMyDate And TheStartTimeAsMyTime > TheEndTimeAsMyTime Then
                MyMsgBox("Invalid time range: the Start Time is after the End Time.", "Automation")
                CheckDateTime = False
            Else
                CheckDateTime = True
            End If
        End If

    End Function

    ''' <summary>
    ''' Fills the start and end boxes with the parent diary's date and either a rounded current time
    ''' or the fixed booking hours. A BookingDetailsForm finds its parent through its own
    ''' DependencyID, whereas a StepFormMaster relies on the FID argument. When the parent is not a
    ''' DiaryForm, OurDate stays 0 and RealDate keeps its default value.
    ''' </summary>
    Public Sub DefaultDates(ByVal F As MyBaseFormClass, Optional ByVal FID As Integer = 0)
        Dim TheStartDate As TextBox = Nothing
        Dim TheStartTime As TextBox = Nothing
        Dim TheEndDate As TextBox = Nothing
        Dim TheEndTime As TextBox = Nothing

        Dim OurDate As Integer
        Dim RealDate As Date

        If TypeOf (F) Is BookingDetailsForm Then
            TheStartDate = CType(F, BookingDetailsForm).StartDate
            TheStartTime = CType(F, BookingDetailsForm).StartTime
            TheEndDate = CType(F, BookingDetailsForm).EndDate
            TheEndTime = CType(F, BookingDetailsForm).EndTime

            Dim ParentForm As MyBaseFormClass = GetFormRefFromID(F.DependencyID)

            If TypeOf (ParentForm) Is DiaryForm Then
                OurDate = CType(ParentForm, DiaryForm).DiaryDate
                RealDate = CType(ParentForm, DiaryForm).RealDiaryDate
            End If

        End If

        If TypeOf (F) Is StepFormMaster Then
            TheStartDate = CType(F, StepFormMaster).StartDate
            TheStartTime = CType(F, StepFormMaster).StartTime
            TheEndDate = CType(F, StepFormMaster).EndDate
            TheEndTime = CType(F, StepFormMaster).EndTime

            Dim ParentForm As MyBaseFormClass = GetFormRefFromID(FID)

            If TypeOf (ParentForm) Is DiaryForm Then
                OurDate = CType(ParentForm, DiaryForm).DiaryDate
                RealDate = CType(ParentForm, DiaryForm).RealDiaryDate
            End If
        End If

        ' Unsupported forms leave the boxes Nothing, so nothing is written.
        If TheStartDate Is Nothing Or TheStartTime Is Nothing Or TheEndDate Is Nothing Or TheEndTime Is Nothing Then
            Exit Sub
        End If

        TheStartDate.Text = GetDateStringFromMyDate(OurDate)
        TheEndDate.Text = GetDateStringFromMyDate(OurDate)

        ' Option 0 derives the times from the clock. Any other value copies the configured start
        ' and end times and leaves both dates on the diary date.
        If Glob.BookingTimeOpt = 0 Then
            Dim StartTime As DateTime
            Dim EndTime As DateTime
            Dim MinsOffset As Integer
            StartTime = Date.Now
            ' Worked example: at 10:37, minute 37 Mod 15 is 7, so the start becomes 10:30 and is
            ' shown as 10:30AM. Seconds stay in StartTime but are not displayed.
            MinsOffset = DatePart("n", StartTime) Mod 15  ' we round down to the previous 15 minutes
            StartTime = DateAdd("n", -MinsOffset, StartTime)
            TheStartTime.Text = StartTime.ToString("h:mmtt")
            ' With BookingHours 3, a 10:30PM start ends at 1:30AM. The end time-of-day is then
            ' smaller than the start, so the end date below moves to the next day.
            EndTime = DateAdd("h", Glob.BookingHours, StartTime)
            TheEndTime.Text = EndTime.ToString("h:mmtt")
            If GetMyTimeFromDate(EndTime) < GetMyTimeFromDate(StartTime) Then
                ' The next day is counted from RealDate rather than OurDate and is formatted
                ' directly as dd/MM/yy.
                TheEndDate.Text = DateAdd("d", 1, RealDate).ToString("dd/MM/yy")
            End If
        Else
            TheStartTime.Text = GetTimeStringFromMyTime(Glob.BookingStartTime)
            TheEndTime.Text = GetTimeStringFromMyTime(Glob.BookingEndTime)
        End If

    End Sub

    ''' <summary>
    ''' Stores a new odometer reading on the vehicle with today's edit date and copies it to every
    ''' job for that vehicle that is still open (ClosedDate 0) and not an estimate. It then
    ''' refreshes open forms showing the same vehicle. An ID rejected by ValidID changes nothing.
    ''' </summary>
    Public Sub VehicleOdometerUpdated(ByVal VID As Integer, ByVal Odo As Integer)
        If Not ValidID(VID) Then Exit Sub

        Dim Params As String
        Params = "UPDATE Vehicles SET Odometer = " & Odo.ToString & ", LastOdoEditDate = " & GetMyDateFromDate(Date.Now) & " WHERE VehicleID = " & VID
        MySQLExecute(Params)
        Params = "UPDATE Jobs SET VehicleOdo = " & Odo.ToString & " WHERE VehicleID = " & VID & " AND ClosedDate = 0 AND JobType <> 'Estimate'"
        MySQLExecute(Params)

        Dim allFormsOfType As List(Of Form)
        allFormsOfType = GetAllFormsOfType(GetType(JobCardForm))
        ' Open job cards are matched by the vehicle ID in their text box. Only cards with a blank
        ' closed date are changed, which mirrors the open-job filter in the SQL, and their vehicle
        ' summary line is redrawn.
        For Each F In allFormsOfType
            If GetInteger(CType(F, JobCardForm).VehicleID.Text) = VID Then
                If CType(F, JobCardForm).ClosedDate.Text = "" Then
                    CType(F, JobCardForm).VehicleOdo.Text = Odo.ToString
                    CType(F, JobCardForm).RefreshVehicleSecondLine()
                End If
            End If
        Next F

        ' update a few things...
        allFormsOfType = GetAllFormsOfType(GetType(BookingDetailsForm))
        ' Booking and vehicle detail forms are updated whatever the state of any job.
        For Each F In allFormsOfType
            If GetInteger(CType(F, BookingDetailsForm).VehicleID.Text) = VID Then
                CType(F, BookingDetailsForm).Odometer.Text = Odo.ToString
            End If
        Next F

        ' update a few things...
        allFormsOfType = GetAllFormsOfType(GetType(VehicleDetailsForm))
        For Each F In allFormsOfType
            If GetInteger(CType(F, VehicleDetailsForm).VehicleID.Text) = VID Then
                CType(F, VehicleDetailsForm).Odometer.Text = Odo.ToString
            End If
        Next F

    End Sub

    ''' <summary>
    ''' Follows the same flow as VehicleOdometerUpdated for engine hours. No edit date is recorded,
    ''' and booking forms are not touched.
    ''' </summary>
    Public Sub VehicleEHUpdated(ByVal VID As Integer, ByVal EH As Integer)
        If Not ValidID(VID) Then Exit Sub

        Dim Params As String
        Params = "UPDATE Vehicles SET EngineHours = " & EH.ToString & " WHERE VehicleID = " & VID
        MySQLExecute(Params)
        Params = "UPDATE Jobs SET VehicleEH = " & EH.ToString & " WHERE VehicleID = " & VID & " AND ClosedDate = 0 AND JobType <> 'Estimate'"
        MySQLExecute(Params)

        ' update a few things...
        Dim allFormsOfType As List(Of Form)
        allFormsOfType = GetAllFormsOfType(GetType(JobCardForm))
        For Each F In allFormsOfType
            If GetInteger(CType(F, JobCardForm).VehicleID.Text) = VID Then
                If CType(F, JobCardForm).ClosedDate.Text = "" Then
                    CType(F, JobCardForm).VehicleEH.Text = EH.ToString
                    CType(F, JobCardForm).RefreshVehicleSecondLine()
                End If
            End If
        Next F

        ' update a few things...
        allFormsOfType = GetAllFormsOfType(GetType(VehicleDetailsForm))
        For Each F In allFormsOfType
            If GetInteger(CType(F, VehicleDetailsForm).VehicleID.Text) = VID Then
                CType(F, VehicleDetailsForm).EngineHours.Text = EH.ToString
            End If
        Next F

    End Sub

    ''' <summary>
    ''' Returns the service's estimated hours from the first row when MySQLQuickQuery reports
    ''' success, or 0 otherwise. The table is released on both paths.
    ''' </summary>
    Public Function GetServiceEst(sid As Integer) As Double
        Dim dt As DataTable = Nothing
        GetServiceEst = 0
        If MySQLQuickQuery("Select EstHours FROM Services WHERE ServiceID = " & sid, dt) Then
            GetServiceEst = CDbl(dt.Rows(0)("EstHours"))
        End If
        CleanupDT(dt)
    End Function

    ''' <summary>
    ''' Uses the same lookup pattern to return the service name, with "???" as the fallback.
    ''' </summary>
    Public Function GetServiceName(sid As Integer) As String
        Dim dt As DataTable = Nothing
        GetServiceName = "???"
        If MySQLQuickQuery("Select Service FROM Services WHERE ServiceID = " & sid, dt) Then
            GetServiceName = CStr(dt.Rows(0)("Service"))
        End If
        CleanupDT(dt)
    End Function

    ''' <summary>
    ''' Packs a date as year*10000 + month*100 + 1, the first of its month. Any day in month 3 of
    ''' year Y becomes Y*10000 + 301.
    ''' </summary>
    Public Function GetFirstOfMonthFromDate(d As Date) As Integer
        Dim y, m, md As Integer
        y = Year(d)
        m = Month(d)
        md = y * 10000 + m * 100 + 1
        Return md
    End Function

    ''' <summary>
    ''' Turns a multi-line address into one comma-separated line.
    ''' </summary>
    Public Function FixAddress(a As String) As String
        Dim b As String = a
        ' Trailing CRLF pairs are removed first so the result does not end in a separator. A lone
        ' trailing LF or CR is not stripped and later becomes ", ".
        While Right(b, Len(vbNewLine)) = vbNewLine
            b = Left(b, Len(b) - Len(vbNewLine))
        End While
        ' CRLF is replaced before single LF and CR so each line break yields one separator rather
        ' than two. For example, "A" CRLF "B" CRLF becomes "A, B".
        b = Replace(b, vbNewLine, ", ")
        b = Replace(b, vbLf, ", ")
        b = Replace(b, vbCr, ", ")
        FixAddress = b
    End Function

    ''' <summary>
    ''' Builds a semicolon-separated list of a client's email values flagged for CC, trimming each
    ''' one and skipping any that ValidEmail rejects. It returns an empty string for an invalid ID
    ''' or when none qualify.
    ''' </summary>
    Public Function GetCCEmail(ClientID As Integer) As String
        GetCCEmail = ""
        If Not ValidID(ClientID) Then Exit Function

        Dim dt As DataTable = Nothing
        Dim mem As String = ""
        Dim e As String = ""
        Dim i As Integer
        If MySQLQuickQuery("Select EMValue FROM EMS WHERE EMType = 'E' AND LinkType = 'C' AND LinkID = " & ClientID & " AND CC = 1", dt) Then
            For i = 0 To dt.Rows.Count - 1
                e = Trim(CStr(dt.Rows(i)("EMValue")))
                If MyInternetModule.ValidEmail(e) Then
                    ' The separator is only added between entries, so a single address gives no
                    ' semicolon.
                    If mem <> "" Then mem = mem & ";"
                    mem = mem & e
                End If
            Next
        End If

        CleanupDT(dt)
        GetCCEmail = mem
    End Function

    ''' <summary>
    ''' Keeps letters, digits and inner spaces; the trim in OnlyAlphaNumericChars removes outer
    ''' spaces first.
    ''' </summary>
    Public Function SafeName(TheName As String) As String
        Return OnlyAlphaNumericChars(TheName, True)
    End Function

    ''' <summary>
    ''' Trims the input, then keeps, in order, each character that IsAlphaNumeric accepts. For
    ''' example, " a-b c! " gives "abc", or "ab c" when spaces are allowed.
    ''' </summary>
    Public Function OnlyAlphaNumericChars(OrigString As String, Optional AllowSpace As Boolean = False) As String
        Dim RetVal As String = ""
        Dim i As Integer
        Dim cc As String

        OrigString = Trim(OrigString)

        For i = 1 To Len(OrigString)
            cc = Mid(OrigString, i, 1)
            If IsAlphaNumeric(Mid(OrigString, i, 1), AllowSpace) Then RetVal = RetVal & cc
        Next i

        OnlyAlphaNumericChars = RetVal
    End Function

    ''' <summary>
    ''' Tests one character with the Like operator against a bracket class of digits and ASCII
    ''' letters, adding a space to the class when AllowSpace is set.
    ''' </summary>
    Private Function IsAlphaNumeric(sChr As String, Optional AllowSpace As Boolean = False) As Boolean
        Dim s As String = "[0-9A-Za-z" & If(AllowSpace, " ", "") & "]"
        IsAlphaNumeric = sChr Like s
    End Function

    ''' <summary>
    ''' PrepMe must run before HaveRecBills is called. When HaveRecBills returns False, the form is
    ''' disposed without being displayed.
    ''' </summary>
    Public Sub DoRecurringBills()
        Dim RecBillsWindow = New RecBillsForm
        RecBillsWindow.PrepMe()
        If Not RecBillsWindow.HaveRecBills() Then
            RecBillsWindow.Dispose()
            Exit Sub
        End If

        MyShowForm(RecBillsWindow)
    End Sub

    ''' <summary>
    ''' Advances a packed date by one repeat period, where codes 1 to 7 mean daily, weekly,
    ''' fortnightly, monthly, quarterly, half-yearly and yearly. Any other code returns 0, the same
    ''' value CopyBill and CopyJournal write to stop repetition. Month steps use DateAdd, which
    ''' moves a day past the end of the target month back to that month's last day, so the 31st plus
    ''' one month can land on the 30th.
    ''' </summary>
    Public Function GetRepeatDate(Rep As Integer, dt As Integer) As Integer
        Select Case Rep
            Case 1 'Daily
                Return GetMyDateFromDate(DateAdd(DateInterval.Day, 1, GetDateFromMyDate(dt)))
            Case 2 'Weekly
                Return GetMyDateFromDate(DateAdd(DateInterval.WeekOfYear, 1, GetDateFromMyDate(dt)))
            Case 3 'Fortnightly
                Return GetMyDateFromDate(DateAdd(DateInterval.WeekOfYear, 2, GetDateFromMyDate(dt)))
            Case 4 'Monthly
                Return GetMyDateFromDate(DateAdd(DateInterval.Month, 1, GetDateFromMyDate(dt)))
            Case 5 'Quarterly
                Return GetMyDateFromDate(DateAdd(DateInterval.Month, 3, GetDateFromMyDate(dt)))
            Case 6 'Biannually
                Return GetMyDateFromDate(DateAdd(DateInterval.Month, 6, GetDateFromMyDate(dt)))
            Case 7 'Annually
                Return GetMyDateFromDate(DateAdd(DateInterval.Year, 1, GetDateFromMyDate(dt)))
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Creates the next occurrence of a recurring bill and returns 1 when it is posted, or 0
    ''' otherwise. The source PO must exist, because its first row is read without a check.
    ''' </summary>
    Public Function CopyBill(POID As Integer) As Integer
        Dim RS1 As New MyRSClass
        Dim RS2 As New MyRSClass
        Dim newPOID = 0

        WaitOn()

        RS1.DoQuery("Select * from POs WHERE POID = " & POID)
        RS2.DoQuery("POs")
        RS2.AddNew()
        RS2("POType") = RS1.DT.Rows(0)("POType")
        RS2("SupplierID") = RS1.DT.Rows(0)("SupplierID")
        ' The reference gets an incremented -NNN suffix from GetNextPORef.
        RS2("PORef") = GetNextPORef(RS1.DT.Rows(0)("PORef"))
        RS2("POTerms") = RS1.DT.Rows(0)("POTerms")
        RS2("POTotalEx") = RS1.DT.Rows(0)("POTotalEx")
        RS2("POTaxAmt") = RS1.DT.Rows(0)("POTaxAmt")
        RS2("POTotalInc") = RS1.DT.Rows(0)("POTotalInc")
        ' The new bill is dated at the old bill's RepeatDate, and its own RepeatDate and DueDate
        ' are derived from that new date. The schedule therefore rolls forward one period per
        ' copy.
        RS2("PODate") = RS1.DT.Rows(0)("RepeatDate")
        RS2("Repeat") = RS1.DT.Rows(0)("Repeat")
        RS2("RepeatDate") = GetRepeatDate(RS2("Repeat"), RS2("PODate"))
        RS2("DueDate") = CalcDueDate(RS2("PODate"), RS2("POTerms"))
        RS2.Update()
        newPOID = RS2.ID
        CleanupMyRS(RS1)
        CleanupMyRS(RS2)

        RS1 = New MyRSClass
        RS2 = New MyRSClass

        ' Line items are copied field by field onto the new POID.
        RS1.DoQuery("Select * from POItems WHERE POID = " & POID)
        RS2.DoQuery("POItems")
        For i As Integer = 0 To RS1.DT.Rows.Count - 1
            RS2.AddNew()
            RS2("POID") = newPOID
            RS2("PartID") = RS1.DT.Rows(i)("PartID")
            RS2("Qty") = RS1.DT.Rows(i)("Qty")
            RS2("UnitPrice") = RS1.DT.Rows(i)("UnitPrice")
            RS2("TotalEx") = RS1.DT.Rows(i)("TotalEx")
            RS2("TaxCodeID") = RS1.DT.Rows(i)("TaxCodeID")
            RS2("TaxRate") = RS1.DT.Rows(i)("TaxRate")
            RS2("TaxAmt") = RS1.DT.Rows(i)("TaxAmt")
            RS2("TotalInc") = RS1.DT.Rows(i)("TotalInc")
            RS2("IsSub") = RS1.DT.Rows(i)("IsSub")
            RS2.Update()
        Next
        CleanupMyRS(RS1)
        CleanupMyRS(RS2)

        ' ok, we've written our bill, so now we need to post it and clear the repeat info from the old one
        If MyBeginTransaction("CopyPO") Then
            If TransactionPO(newPOID) Then
                MyCommit("CopyPO")
                ' now we need to stop the old bill from repeating...
                MySQLExecute("UPDATE POs SET `Repeat` = 0, `RepeatDate` = 0 WHERE POID = " & POID)
                WaitOff()
                Return 1
            Else
                MyRollback("CopyPO")
                ' we probably need to clean up the PO and items...
                MySQLExecute("DELETE FROM POs WHERE POID = " & newPOID)
                MySQLExecute("DELETE FROM POItems WHERE POID = " & newPOID)
            End If
        End If

        WaitOff()
        Return 0

    End Function

    ''' <summary>
    ''' Copies a recurring journal forward the same way CopyBill does, returning 1 on success and 0
    ''' otherwise. Instead of line items, it gathers the old entry's transaction rows (those whose
    ''' BaseID equals its TransactionID) as account, amount and other-link values. TransactionEntry
    ''' then re-posts them against the new entry.
    ''' </summary>
    Public Function CopyJournal(EntryID As Integer) As Integer
        Dim RS1 As New MyRSClass
        Dim RS2 As New MyRSClass
        Dim newEntryID = 0

        ' we only copy Manual (and Recurring) Journals...
        Dim TransList As New List(Of EntryDataType)
        Dim OldTransID As Integer = 0

        WaitOn()

        RS1.DoQuery("Select * from Entries WHERE EntryID = " & EntryID)
        RS2.DoQuery("Entries")
        RS2.AddNew()
        RS2("EntryDate") = RS1.DT.Rows(0)("RepeatDate")
        RS2("Repeat") = RS1.DT.Rows(0)("Repeat")
        RS2("RepeatDate") = GetRepeatDate(RS2("Repeat"), RS2("EntryDate"))
        RS2("EntryMemo") = RS1.DT.Rows(0)("EntryMemo")
        OldTransID = CInt(RS1.DT.Rows(0)("TransactionID"))
        RS2.Update()
        newEntryID = RS2.ID
        CleanupMyRS(RS1)
        CleanupMyRS(RS2)

        RS1 = New MyRSClass

        RS1.DoQuery("Select * from Transactions WHERE BaseID  = " & OldTransID)
        For j As Integer = 0 To RS1.DT.Rows.Count - 1
            Dim TEntry = New EntryDataType
            TEntry.AccountID = GetInteger(RS1.DT.Rows(j)("TransAccID"))
            TEntry.Amount = GetDecimal(RS1.DT.Rows(j)("TransAmount"))
            TEntry.OtherID = RS1.DT.Rows(j)("OtherID").ToString
            TEntry.OtherType = RS1.DT.Rows(j)("OtherType").ToString
            TransList.Add(TEntry)
        Next
        CleanupMyRS(RS1)

        ' On failure only the new Entries row is deleted, because this method writes the collected
        ' transaction rows only through TransactionEntry.
        If MyBeginTransaction("CopyJournal") Then
            If TransactionEntry(newEntryID, TransList) Then
                MyCommit("CopyJournal")
                ' now we need to stop the old journal from repeating...
                MySQLExecute("UPDATE Entries SET `Repeat` = 0, `RepeatDate` = 0 WHERE EntryID = " & EntryID)
                WaitOff()
                Return 1
            Else
                MyRollback("CopyJournal")
                ' we probably need to clean up the Journal...
                MySQLExecute("DELETE FROM Entries WHERE EntryID = " & newEntryID)
            End If
        End If

        WaitOff()
        Return 0

    End Function


    ''' <summary>
    ''' Increments a trailing three-digit suffix after a dash, and otherwise appends -002. "AB-005"
    ''' gives "AB-006", while "AB" gives "AB-002" and "-005" (length 4) gives "-005-002". "AB-999"
    ''' gives "AB-1000", whose ending no longer matches the pattern, so the next call yields
    ''' "AB-1000-002".
    ''' </summary>
    Public Function GetNextPORef(PORef As String) As String
        If Len(PORef) > 4 Then
            If Mid(PORef, Len(PORef) - 3, 1) = "-" And IsNumeric(Right(PORef, 3)) Then
                Return Left(PORef, Len(PORef) - 3) & Format(GetInteger(Right(PORef, 3)) + 1, "000")
            End If
        End If

        Return PORef & "-002"
    End Function

    ''' <summary>
    ''' Returns July 1 of the financial year containing the date, packed as year*10000 + 701. Months
    ''' 1 to 6 belong to the year that began the previous July, so month 6 of year Y gives
    ''' (Y-1)*10000 + 701 and month 7 gives Y*10000 + 701.
    ''' </summary>
    Public Function GetTaxYear(dt As Date) As Integer
        If Month(dt) <= 6 Then
            ' Financial Year starts on July 1...
            Return (CInt(Year(dt)) - 1) * 10000 + 700 + 1
        Else
            Return CInt(Year(dt)) * 10000 + 700 + 1
        End If

    End Function

    Public Function GetThisTaxYear() As Integer
        Return GetTaxYear(Date.Now)
    End Function

    ''' <summary>
    ''' Normalises a branch number to NNN-NNN. Dashes and spaces are removed, short values are
    ''' left-padded with zeros and long ones are cut to their first six characters, so "12 345"
    ''' becomes "012-345".
    ''' </summary>
    Public Function GetBSB(BSB As String) As String
        GetBSB = BSB
        GetBSB = GetBSB.Replace("-", "")
        GetBSB = GetBSB.Replace(" ", "")
        GetBSB = Pad(GetBSB, 6, "0"c, True)
        GetBSB = Left(GetBSB, 3) & "-" & Right(GetBSB, 3)
    End Function

    ''' <summary>
    ''' Strips dashes and spaces and right-aligns the result in nine characters with leading spaces,
    ''' keeping only the first nine characters of a longer value.
    ''' </summary>
    Public Function GetBankAccountNo(BAN As String) As String
        Return Pad(BAN.Replace("-", "").Replace(" ", ""), 9, " "c, True)
    End Function

    ''' <summary>
    ''' Over-long input is truncated to its leading characters whatever the alignment. Otherwise
    ''' RightAlign pads on the left, and the default pads on the right.
    ''' </summary>
    Public Function Pad(OrigString As String, DesiredLength As Integer, Optional padding As Char = " "c, Optional RightAlign As Boolean = False) As String
        If OrigString.Length > DesiredLength Then
            Return OrigString.Substring(0, DesiredLength)
        Else
            If RightAlign Then
                Return OrigString.PadLeft(DesiredLength, padding)
            Else
                Return OrigString.PadRight(DesiredLength, padding)
            End If
        End If
    End Function

    ''' <summary>
    ''' Dispatches on DLGType: 1 shows an open dialog and 2 a save dialog. Any other value returns
    ''' an empty string without showing a dialog.
    ''' </summary>
    Public Function FileDLG(DialogTitle As String, Filename As String, InitDir As String, FlagType As Integer, FilterType As Integer, DLGType As Integer, Owner As Form) As String
        Select Case DLGType
            Case 1 '= fdlgShowOpen
                Return OpenFileDLG(DialogTitle, Filename, InitDir, FlagType, FilterType, Owner)
            Case 2 '= fdlgShowSave
                Return SaveFileDLG(DialogTitle, Filename, InitDir, FlagType, FilterType, Owner)
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Returns the chosen path, or an empty string for Cancel or any result other than OK. FlagType
    ''' 1 makes the dialog require an existing file, while 2 and other values keep the dialog
    ''' defaults. The filter comes from GetFilterString for FilterType.
    ''' </summary>
    Private Function SaveFileDLG(DialogTitle As String, Filename As String, InitDir As String, FlagType As Integer, FilterType As Integer, Owner As Form) As String
        Dim SaveDLG As New SaveFileDialog
        SaveDLG.Title = DialogTitle
        SaveDLG.FileName = Filename
        SaveDLG.InitialDirectory = InitDir
        Select Case FlagType
            Case 1
                SaveDLG.CheckFileExists = True
            Case 2
        End Select
        SaveDLG.Filter = GetFilterString(FilterType)
        If SaveDLG.ShowDialog(Owner) = DialogResult.OK Then
            Return SaveDLG.FileName
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Mirrors SaveFileDLG with an OpenFileDialog, including the same FlagType and filter handling.
    ''' </summary>
    Private Function OpenFileDLG(DialogTitle As String, Filename As String, InitDir As String, FlagType As Integer, FilterType As Integer, Owner As Form) As String
        Dim OpenDLG As New OpenFileDialog
        OpenDLG.Title = DialogTitle
        OpenDLG.FileName = Filename
        OpenDLG.InitialDirectory = InitDir
        Select Case FlagType
            Case 1
                OpenDLG.CheckFileExists = True
            Case 2
        End Select
        OpenDLG.Filter = GetFilterString(FilterType)
        If OpenDLG.ShowDialog(Owner) = DialogResult.OK Then
            Return OpenDLG.FileName
        Else
            Return ""
        End If
    End Function

End Module
