' Shared helpers for notes, tasks and appointments, and the periodic checks the program runs
' around them: code-to-label lookups, editor launchers that pass defaults for new records to
' DoForm, reminder timing and popups, repeat-task creation, email and SMS sending for client and
' supplier items, and pollers that parse START/FINISH-framed or delimited text from web services.
' Several numeric codes must stay aligned across methods: LoadRemindCombo values feed GetRemindDT,
' repeat codes feed AddInterval, and task types 2 and 6 drive the email and SMS checks. Invoice
' retrieval passes from DoInvoiceRetrieval to CheckOnlineInvoices, which guards re-entry and
' brackets the wait and operation, and then to CheckOnlineInvoices_, which parses and posts.
Imports System.Runtime.InteropServices
Imports Automation.Glob

Module TaskModule

    ''' <summary>
    ''' Display colours shared with other code; within this module only OverdueColour is read, by
    ''' ShowReminder for the overdue date label.
    ''' </summary>
    Public LocalTaskColour As Color = Color.Blue
    Public ContactTaskColour As Color = Color.Green
    Public SupplierTaskColour As Color = Color.Green
    Public MaintTaskColour As Color = Color.Olive
    Public AdminTaskColour As Color = Color.Red
    Public IncidentTaskColour As Color = Color.FromArgb(192, 0, 192)
    Public InProgressColour As Color = Color.Maroon
    Public CompleteColour As Color = Color.Black
    Public TaskDoneColour As Color = Color.FromArgb(224, 224, 224)
    Public AppointmentColour1 As Color = Color.Gray
    Public AppointmentColour2 As Color = Color.FromArgb(64, 64, 64)
    Public AppointmentColour3 As Color = Color.FromArgb(255, 255, 128)
    Public AppointmentColour4 As Color = Color.FromArgb(255, 255, 192)
    Public OverdueColour As Color = Color.FromArgb(192, 0, 0)

    ''' <summary>
    ''' Holds the remember choice for duplicate-invoice prompts. CheckOnlineInvoices_ resets it
    ''' through SetRetrievalRemember(False) at the start of each run, so a remembered answer lasts
    ''' for one retrieval only; while it is True and an answer has been given, later duplicates
    ''' reuse that answer without a dialog.
    ''' </summary>
    Private RetrievalRemember As Boolean = False

    ''' <summary>
    ''' Matches the Win32 LASTINPUTINFO layout of two 32-bit unsigned fields: cbSize must hold the
    ''' structure's size before GetLastInputInfo is called, and dwTime receives the tick count of
    ''' the last keyboard or mouse input.
    ''' </summary>
    Private Structure LASTINPUTINFO
        Public cbSize As UInteger
        Public dwTime As UInteger
    End Structure

    ' Retrieve the time of the last input event
    Private Declare Function GetLastInputInfo Lib "user32.dll" (ByRef plii As LASTINPUTINFO) As Boolean

    ''' <summary>
    ''' Maps a TaskType code to its label; codes outside 1 to 6 give an empty string. Codes 2 and 6
    ''' are the ones the email and SMS checks act on, and 4 is treated specially by DoDeleteTask.
    ''' </summary>
    Public Function GetTaskType(TT As Integer) As String
        Select Case TT
            Case 1 : Return "Local"
            Case 2 : Return "Contact"
            Case 3 : Return "Maintenance"
            Case 4 : Return "Administration"
            Case 5 : Return "Incident"
            Case 6 : Return "Supplier"
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Labels repeat-frequency codes with the same numbering AddInterval uses to step dates, so 5
    ''' is Quarterly here and AddInterval adds three months for 5. Unknown codes give an empty
    ''' string.
    ''' </summary>
    Public Function GetFrequency(FID As Integer) As String
        Select Case FID
            Case 1 : Return "Daily"
            Case 2 : Return "Weekly"
            Case 3 : Return "Fortnightly"
            Case 4 : Return "Monthly"
            Case 5 : Return "Quarterly"
            Case 6 : Return "Six monthly"
            Case 7 : Return "Annually"
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Labels the ItemType codes that DoNote (1), DoAppointment (2) and DoTask (3) write into new
    ''' records; DoANT and DoDeleteTask use it to turn a stored code back into a name, and unknown
    ''' codes give an empty string.
    ''' </summary>
    Public Function GetTaskItemType(TIT As Integer) As String
        Select Case TIT
            Case 1 : Return "Note"
            Case 2 : Return "Appointment"
            Case 3 : Return "Task"
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Returns the display text GetClientDetails builds from the client's first returned row, or an
    ''' empty string when the ID fails ValidID or the query does not succeed.
    ''' </summary>
    Public Function GetClient(CID As Integer) As String
        If Not ValidID(CID) Then Return ""

        Dim DT As DataTable = Nothing
        Dim Res As String = ""

        If MySQLQuickQuery("Select * from Clients WHERE ClientID = " & CID, DT) Then
            Res = GetClientDetails(DT.Rows(0))
        End If
        CleanupDT(DT)

        Return Res
    End Function

    Public Function GetVehicleRego(VID As Integer) As String
        If Not ValidID(VID) Then Return ""

        Dim DT As DataTable = Nothing
        Dim Res As String = ""

        If MySQLQuickQuery("Select Registration from Vehicles WHERE VehicleID = " & VID, DT) Then
            Res = DT.Rows(0)("Registration")
        End If
        CleanupDT(DT)

        Return Res
    End Function

    ''' <summary>
    ''' Looks up the employee row and formats it through MakeEmployeeName, giving an empty string
    ''' for IDs that fail ValidID or lookups that do not succeed.
    ''' </summary>
    Public Function GetEmployeeName(eid As Integer) As String
        If Not ValidID(eid) Then Return ""

        Dim DT As DataTable = Nothing
        Dim Res As String = ""

        If MySQLQuickQuery("Select * from Employees WHERE EmployeeID = " & eid, DT) Then
            Res = MakeEmployeeName(DT.Rows(0)("ELastName"), DT.Rows(0)("EFirstName"))
        End If
        CleanupDT(DT)

        Return Res
    End Function

    ''' <summary>
    ''' Builds "Last, First" from trimmed parts, adding the comma only when both are non-empty: ("
    ''' Smith ", "John") gives "Smith, John", ("", "John") gives "John" and ("Smith", "") gives
    ''' "Smith".
    ''' </summary>
    Public Function MakeEmployeeName(LastName As String, FirstName As String) As String
        Dim Res As String = Trim(LastName)
        If Res <> "" And Trim(FirstName) <> "" Then Res &= ", "
        Res &= Trim(FirstName)
        Return Res
    End Function

    ''' <summary>
    ''' An id of 0 opens the notes editor for a new record prefilled with ItemType 1 and the given
    ''' task type, method and link, with the current user as creator, assignee and completer; any
    ''' other id opens that existing note and ignores the optional arguments.
    ''' </summary>
    Public Function DoNote(id As Integer, Optional TT As Integer = 0,
                           Optional LID As Integer = 0, Optional Method As String = "") As Integer
        If id = 0 Then
            Return DoForm(PicklistModule.PickMode.PM_Notes, id, New Object() {"ItemType", 1, "TaskType", TT, "Method", Method, "LinkID", LID, "CreatorID", CurrentUserID, "ForID", CurrentUserID, "DoneID", CurrentUserID})
        Else
            Return DoForm(PicklistModule.PickMode.PM_Notes, id)
        End If
    End Function

    ''' <summary>
    ''' FID defaults to the sentinel -10 rather than 0 because 0 and -1 to -3 are assignee values
    ''' offered by LoadForCombo (Anyone and the three staff groups); -10 is replaced by the current
    ''' user. For id 0 a new task is opened with ItemType 3 and the supplied defaults; otherwise the
    ''' existing task is opened and the other arguments are unused.
    ''' </summary>
    Public Function DoTask(id As Integer, Optional TT As Integer = 0,
                           Optional LID As Integer = 0, Optional DueDate As String = "", Optional Repeat As Integer = 0,
                           Optional TaskTitle As String = "", Optional FID As Integer = -10) As Integer
        Select Case FID
            Case -10
                FID = CurrentUserID
        End Select
        If id = 0 Then
            Return DoForm(PicklistModule.PickMode.PM_Tasks, id, New Object() {"ItemType", 3, "TaskType", TT, "LinkID", LID, "CreatorID", CurrentUserID, "ForID", FID, "DueDate", DueDate, "Repeat", Repeat, "TaskTitle", TaskTitle})
        Else
            Return DoForm(PicklistModule.PickMode.PM_Tasks, id)
        End If
    End Function

    ''' <summary>
    ''' Same pattern as DoTask: -10 means the current user, id 0 creates an appointment (ItemType 2)
    ''' prefilled with the date and start and end time strings as given, and any other id just opens
    ''' the existing record.
    ''' </summary>
    Public Function DoAppointment(id As Integer, Optional dt As String = "",
                                  Optional st As String = "", Optional et As String = "", Optional FID As Integer = -10) As Integer
        Select Case FID
            Case -10
                FID = CurrentUserID
        End Select
        If id = 0 Then
            Return DoForm(PicklistModule.PickMode.PM_Appointments, id, New Object() {"ItemType", 2, "CreatorID", CurrentUserID, "ForID", FID, "AppDate", dt, "StartTime", st, "EndTime", et})
        Else
            Return DoForm(PicklistModule.PickMode.PM_Appointments, id)
        End If
    End Function

    ''' <summary>
    ''' Accepts the item type either as one of the exact names "Appointment", "Task" or "Note", or
    ''' as an Integer code converted with GetTaskItemType; any other string, or a value of another
    ''' type such as Long, falls back to Note. Each editor is called with its defaults, so -10 still
    ''' resolves to the current user.
    ''' </summary>
    Public Function DoANT(id As Integer, tit As Object) As Integer
        Dim tV = ""
        If TypeOf tit Is String Then
            If tit = "Appointment" Or tit = "Task" Or tit = "Note" Then tV = tit
        End If
        If TypeOf tit Is Integer Then
            tV = GetTaskItemType(GetInteger(tit))
        End If
        If tV = "" Then tV = "Note"
        Select Case tV
            Case "Note" : Return DoNote(id, 0, 0)
            Case "Appointment" : Return DoAppointment(id, "", "", "", -10)
            Case "Task" : Return DoTask(id, 0, 0, "", 0, "", -10)
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Fills an assignee combo whose items carry IDs: 0 for Anyone, -1 to -3 for staff groups, then
    ''' user IDs. With Security off only the Anyone entry is added and no users are listed. With
    ''' Security on, appointment combos get users only, while other combos also get Anyone and the
    ''' three groups first.
    ''' </summary>
    Public Sub LoadForCombo(C As ComboBox, appt As Boolean, ForID As Integer)
        Dim DT As DataTable = Nothing

        C.Items.Clear()
        If Not appt Or Not Security Then C.Items.Add(New MyComboItem("Anyone", 0))
        If Security Then
            If Not appt Then
                C.Items.Add(New MyComboItem("Any Manager", -1))
                C.Items.Add(New MyComboItem("Any office staff", -2))
                C.Items.Add(New MyComboItem("Any technician", -3))
            End If
            ' Hidden users are left out except the one whose ID is ForID, so a record already
            ' assigned to a hidden user can still show its assignee.
            If MySQLQuickQuery("Select * from Users WHERE Hidden = False OR UserID = " & ForID, DT) Then
                For i = 0 To DT.Rows.Count - 1
                    C.Items.Add(New MyComboItem(DT.Rows(i)("Username"), DT.Rows(i)("UserID")))
                Next
            End If
            CleanupDT(DT)
        End If
    End Sub

    ''' <summary>
    ''' Repeat codes 1 to 4 are the same values AddInterval and GetFrequency use; codes 5 to 7,
    ''' which AddInterval also understands, are not offered here.
    ''' </summary>
    Public Sub LoadRepeatCombo(C As ComboBox)
        C.Items.Clear()
        C.Items.Add(New MyComboItem("Daily", 1))
        C.Items.Add(New MyComboItem("Weekly", 2))
        C.Items.Add(New MyComboItem("Fortnightly", 3))
        C.Items.Add(New MyComboItem("Monthly", 4))
    End Sub

    ''' <summary>
    ''' The item values 1 to 10 are the Remind codes GetRemindDT turns into offsets, so these
    ''' entries must stay aligned with its Select Case. IncludeBefore only changes the captions.
    ''' </summary>
    Public Sub LoadRemindCombo(C As ComboBox, Optional IncludeBefore As Boolean = True)
        Dim bs = ""
        If IncludeBefore Then bs = " before"
        C.Items.Clear()
        C.Items.Add(New MyComboItem("5 minutes" & bs, 1))
        C.Items.Add(New MyComboItem("10 minutes" & bs, 2))
        C.Items.Add(New MyComboItem("15 minutes" & bs, 3))
        C.Items.Add(New MyComboItem("30 minutes" & bs, 4))
        C.Items.Add(New MyComboItem("45 minutes" & bs, 5))
        C.Items.Add(New MyComboItem("60 minutes" & bs, 6))
        C.Items.Add(New MyComboItem("1 day" & bs, 7))
        C.Items.Add(New MyComboItem("1 week" & bs, 8))
        C.Items.Add(New MyComboItem("2 weeks" & bs, 9))
        C.Items.Add(New MyComboItem("1 month" & bs, 10))
    End Sub

    ''' <summary>
    ''' Turns a Remind code into a moment relative to StartDT, subtracting by default and adding
    ''' when backwards is False. For Remind 4 and a start of 10:00 the result is 09:30, or 10:30
    ''' going forward; code 8 moves one week and code 10 one calendar month.
    ''' </summary>
    Public Function GetRemindDT(Remind As Integer, StartDT As DateTime, Optional backwards As Boolean = True) As DateTime
        Dim dv As Integer
        Dim res As DateTime = DateTime.MinValue
        If backwards Then
            dv = -1
        Else
            dv = 1
        End If
        Select Case Remind
            ' Code 0 means no reminder and returns DateTime.MinValue; codes outside 0 to 10 also
            ' give MinValue because res starts there.
            Case 0 : res = DateTime.MinValue
            Case 1 : res = DateAdd(DateInterval.Minute, dv * 5, StartDT)
            Case 2 : res = DateAdd(DateInterval.Minute, dv * 10, StartDT)
            Case 3 : res = DateAdd(DateInterval.Minute, dv * 15, StartDT)
            Case 4 : res = DateAdd(DateInterval.Minute, dv * 30, StartDT)
            Case 5 : res = DateAdd(DateInterval.Minute, dv * 45, StartDT)
            Case 6 : res = DateAdd(DateInterval.Minute, dv * 60, StartDT)
            Case 7 : res = DateAdd(DateInterval.Day, dv * 1, StartDT)
            Case 8 : res = DateAdd(DateInterval.WeekOfYear, dv * 1, StartDT)
            Case 9 : res = DateAdd(DateInterval.WeekOfYear, dv * 2, StartDT)
            Case 10 : res = DateAdd(DateInterval.Month, dv * 1, StartDT)
        End Select
        Return res
    End Function

    ''' <summary>
    ''' Fills cname with the client display text and appends to contact an Address block followed by
    ''' labelled work, home, fax, mobile and email lines, each added through AddToString with its
    ''' label. contact is not cleared first, so text already in it ends up after the Address:
    ''' prefix. Invalid IDs or lookups that do not succeed leave both arguments untouched.
    ''' </summary>
    Public Sub GetClientStuff(CID As Integer, ByRef cname As String, ByRef contact As String)
        Dim DT As DataTable = Nothing

        If ValidID(CID) Then
            ' Build client name and phone details string
            If MySQLQuickQuery("Select * from Clients WHERE ClientID = " & CID, DT) Then
                With DT.Rows(0)
                    cname = GetClientDetails(DT.Rows(0))
                    AddToString(GetClientAddress(DT.Rows(0)), contact, "")
                    If contact <> "" Then
                        contact = "Address: " & contact
                        ' Every line break inside the address is followed by 15 spaces, so
                        ' continuation lines sit indented under the first; the temporary ^^^
                        ' marker lets the break be put back after the spaces are attached.
                        contact = Replace(contact, vbCrLf, "^^^               ")
                        contact = Replace(contact, "^^^", vbCrLf)
                    End If
                    AddToString(.Item("WorkPhone"), contact, "Work phone: ")
                    AddToString(.Item("HomePhone"), contact, "Home phone: ")
                    AddToString(.Item("Fax"), contact, "Fax: ")
                    AddToString(.Item("Mobile"), contact, "Mobile: ")
                    AddToString(.Item("Email"), contact, "Email: ")
                End With
            End If
            CleanupDT(DT)
        End If
    End Sub

    ''' <summary>
    ''' Supplier counterpart of GetClientStuff: the supplier name goes to sname and contact receives
    ''' the address block, phone, optional second phone, order phone, fax and email. The second
    ''' phone comes from a separate EMS lookup (type P, link type S, number 2) made before the
    ''' supplier row is read, and DT is cleaned between the two queries so the same variable can be
    ''' reused.
    ''' </summary>
    Public Sub GetSupplierStuff(sid As Integer, ByRef sname As String, ByRef contact As String)
        Dim DT As DataTable = Nothing
        Dim phone2 = ""

        If ValidID(sid) Then
            If MySQLQuickQuery("Select EMValue FROM EMS WHERE EMType = 'P' AND LinkType = 'S' AND LinkID = " & sid & " AND EMNum = 2", DT) Then
                phone2 = DT.Rows(0)("EMValue")
            End If
            CleanupDT(DT)

            ' Build supplier name and phone details string
            If MySQLQuickQuery("Select * from Suppliers WHERE SupplierID = " & sid, DT) Then
                With DT.Rows(0)
                    sname = .Item("Supplier")
                    AddToString(GetSupplierAddress(DT.Rows(0)), contact, "")
                    If contact <> "" Then
                        contact = "Address: " & contact
                        contact = Replace(contact, vbCrLf, "^^^               ")
                        contact = Replace(contact, "^^^", vbCrLf)
                    End If
                    AddToString(.Item("Phone"), contact, "Phone: ")
                    ' The second phone line is added only when the EMS lookup produced a non-empty
                    ' value.
                    If phone2 <> "" Then AddToString(phone2, contact, "Phone 2: ")
                    AddToString(.Item("OrderPhone"), contact, "Orders: ")
                    AddToString(.Item("Fax"), contact, "Fax: ")
                    AddToString(.Item("Email"), contact, "Email: ")
                End With
            End If
            CleanupDT(DT)

        End If
    End Sub

    ''' <summary>
    ''' Creates the next occurrence of a repeating task: a copy of the original row with RepeatID
    ''' pointing back at it, StartDT advanced by AddInterval and, when a reminder was set, RemindDT
    ''' recomputed against the new start. Status, EndDT and snooze fields are not copied.
    ''' </summary>
    Public Sub DoRepeatTask(TaskID As Integer)
        Dim MyRS As MyRSClass
        Dim DT As DataTable = Nothing

        ' If any task already has RepeatID equal to this TaskID, its successor exists and nothing
        ' is created, so calling this more than once for the same task adds at most one copy.
        If MySQLCheckQuery("Select * from Tasks WHERE RepeatID = " & TaskID) Then Exit Sub

        ' Only tasks with a positive Repeat code and Status 2 qualify; anything else, or a missing
        ' row, just cleans up and returns.
        If Not MySQLQuickQuery("Select * from Tasks WHERE `Repeat` > 0 AND Status = 2 AND TaskID = " & TaskID, DT) Then
            CleanupDT(DT)
            Exit Sub
        End If

        With DT.Rows(0)
            MyRS = New MyRSClass
            MyRS.DoQuery("Tasks", "Tasks", "TaskID")
            MyRS.AddNew()
            MyRS("RepeatID") = TaskID
            MyRS("ItemType") = .Item("ItemType")
            MyRS("TaskType") = .Item("TaskType")
            MyRS("LinkID") = .Item("LinkID")
            MyRS("CreatorID") = .Item("CreatorID")
            MyRS("ForID") = .Item("ForID")
            ' Example: Repeat 2 on a Friday start gives the next Friday; Repeat 1 on a Friday with
            ' ExWeekend set gives Saturday, which AddInterval pushes on to Monday.
            MyRS("StartDT") = AddInterval(.Item("Repeat"), .Item("StartDT"), .Item("ExWeekend"))
            MyRS("Repeat") = .Item("Repeat")
            MyRS("ExWeekend") = .Item("ExWeekend")
            MyRS("TaskTitle") = .Item("TaskTitle")
            MyRS("TaskNotes") = .Item("TaskNotes")
            MyRS("CheckListID") = .Item("CheckListID")
            MyRS("UID") = .Item("UID")
            ' RemindDT is derived from the new StartDT rather than copied, so a 15-minute reminder
            ' (code 3) on a task whose new start is 09:00 fires at 08:45 that day.
            If .Item("Remind") > 0 Then
                MyRS("Remind") = .Item("Remind")
                MyRS("RemindDT") = GetRemindDT(.Item("Remind"), MyRS("StartDT"))
            End If
            MyRS.Update()
        End With
        CleanupDT(DT)
        CleanupMyRS(MyRS)
    End Sub

    ''' <summary>
    ''' Advances BaseDate by one frequency code: 2 one week, 3 two weeks, 4 one month, 5 three
    ''' months, 6 six months, 7 one year, and anything else, including 1 for Daily, one day. With
    ''' ExWeekend the result is then moved off the weekend.
    ''' </summary>
    Public Function AddInterval(Interval As Integer, BaseDate As DateTime, ExWeekend As Boolean) As DateTime
        Dim Res As DateTime = DateTime.MinValue
        Select Case Interval
            Case 2 : Res = DateAdd(DateInterval.WeekOfYear, 1, BaseDate)
            Case 3 : Res = DateAdd(DateInterval.WeekOfYear, 2, BaseDate)
            Case 4 : Res = DateAdd(DateInterval.Month, 1, BaseDate)
            Case 5 : Res = DateAdd(DateInterval.Month, 3, BaseDate)
            Case 6 : Res = DateAdd(DateInterval.Month, 6, BaseDate)
            Case 7 : Res = DateAdd(DateInterval.Year, 1, BaseDate)
            Case Else : Res = DateAdd(DateInterval.Day, 1, BaseDate)
        End Select
        ' Saturday (weekday 7 with Sunday first) is tested before Sunday, so a Saturday result
        ' moves to Sunday and then, by the second test, to Monday; a Sunday result moves one day
        ' to Monday.
        If GetBoolean(ExWeekend) Then
            If Weekday(Res, FirstDayOfWeek.Sunday) = 7 Then
                Res = DateAdd(DateInterval.Day, 1, Res)
            End If
            If Weekday(Res, FirstDayOfWeek.Sunday) = 1 Then
                Res = DateAdd(DateInterval.Day, 1, Res)
            End If
        End If
        Return Res
    End Function

    ''' <summary>
    ''' True when the item still has to go out by email: method Email, not yet sent, a valid link
    ''' ID, and task type 2 (linked to a client) or 6 (linked to a supplier). CheckTaskEmail repeats
    ''' the same test before sending.
    ''' </summary>
    Public Function NeedTaskEmail(Method As String, Sent As Boolean,
                                  LinkID As Integer, TaskType As Integer) As Boolean
        If Method = "Email" And Not Sent And ValidID(LinkID) And
                (TaskType = 2 Or TaskType = 6) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Sends TheNotes with TaskTitle as the subject when the NeedTaskEmail conditions hold. The
    ''' recipient name and fallback address come from the client row for task type 2 or the supplier
    ''' row for type 6, found by LinkID. Returns True only when MySendEmail returns an empty string;
    ''' a non-empty result is shown to the user and gives False, and a missing address gives False
    ''' with no message.
    ''' </summary>
    Public Function CheckTaskEmail(TaskTitle As String, TheNotes As String,
                                   Method As String, Sent As Boolean, LinkID As Integer, TaskType As Integer,
                                   PrefEmail As String) As Boolean
        Dim DT As DataTable = Nothing
        Dim cname = ""
        Dim etitle = ""
        Dim eaddress = ""
        Dim enotes = ""
        Dim Done As Boolean = False

        If Method = "Email" And Not Sent And ValidID(LinkID) And
                (TaskType = 2 Or TaskType = 6) Then

            If TaskType = 2 Then
                If MySQLQuickQuery("Select ClientCompany,FirstName,Gender,Email FROM Clients WHERE ClientID = " & LinkID, DT) Then
                    cname = GetClientDetails(DT.Rows(0))
                    ' A non-empty PrefEmail is used as given; the stored Email column is read only
                    ' when PrefEmail is empty.
                    eaddress = PrefEmail
                    If eaddress = "" Then eaddress = DT.Rows(0)("Email")
                End If
                CleanupDT(DT)
            End If

            If TaskType = 6 Then
                If MySQLQuickQuery("Select Supplier,Contact,Email FROM Suppliers WHERE SupplierID = " & LinkID, DT) Then
                    cname = DT.Rows(0)("Supplier")
                    eaddress = PrefEmail
                    If eaddress = "" Then eaddress = DT.Rows(0)("Email")
                End If
                CleanupDT(DT)
            End If

            If eaddress <> "" Then
                etitle = TaskTitle
                enotes = TheNotes
                Dim Res As String = MySendEmail(cname, eaddress, etitle, enotes)
                If Res = "" Then
                    Done = True
                Else
                    MyMsgBox("Problem while sending email: " & Res)
                End If
            End If
        End If
        CleanupDT(DT)
        Return Done
    End Function

    ''' <summary>
    ''' SMS twin of NeedTaskEmail: method SMS, not yet sent, a valid LinkID and task type 2 or 6.
    ''' </summary>
    Public Function NeedTaskSMS(Method As String, Sent As Boolean,
                                LinkID As Integer, TaskType As Integer) As Boolean
        If Method = "SMS" And Not Sent And ValidID(LinkID) And
            (TaskType = 2 Or TaskType = 6) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Sends TaskNotes as an SMS to a client (task type 2) or supplier (type 6). The Mobile
    ''' argument is used when it is non-empty after CleanupNumber; otherwise the client's Mobile or
    ''' the supplier's Phone column is read. Each failure (no message, no number, number rejected by
    ''' ValidMobile) shows a message naming WhatNotes or the party and returns False; True comes
    ''' only from SendSingleSMS succeeding.
    ''' </summary>
    Public Function CheckTaskSMS(Method As String, Sent As Boolean,
                                 LinkID As Integer, TaskType As Integer, ItemType As Integer,
                                 TaskNotes As String, WhatNotes As String, ByVal Mobile As String) As Boolean
        Dim who As String = ""
        Dim DT As DataTable = Nothing
        Dim CID As Integer
        Dim SID As Integer
        Dim msg As String

        If Method = "SMS" And Not Sent And ValidID(LinkID) And
            (TaskType = 2 Or TaskType = 6) Then

            If TaskType = 2 Then
                who = "Client"
                ' Only one of CID and SID is set from LinkID; the other stays 0 when both are
                ' passed to SendSingleSMS.
                CID = LinkID
            End If

            If TaskType = 6 Then
                who = "Supplier"
                SID = LinkID
            End If

            If who = "" Then
                MyMsgBox("Unknown type for SMS.")
                Return False
            End If

            msg = TaskNotes
            If msg = "" Then
                MyMsgBox("No message to send via SMS. Please enter the message you wish to send in the " & WhatNotes & ".")
                Return False
            End If

            ' Any number supplied by the caller is normalised with CleanupNumber before the empty
            ' test, so a value made only of characters CleanupNumber strips still triggers the
            ' database lookup.
            Mobile = CleanupNumber(Mobile)
            If Mobile = "" Then
                If who = "Client" Then
                    If MySQLQuickQuery("Select Mobile FROM Clients WHERE ClientID = " & CID, DT) Then
                        Mobile = CleanupNumber(DT.Rows(0)("Mobile"))
                    End If
                    CleanupDT(DT)
                End If

                If who = "Supplier" Then
                    If MySQLQuickQuery("Select Phone FROM Suppliers WHERE SupplierID = " & SID, DT) Then
                        Mobile = CleanupNumber(DT.Rows(0)("Phone").ToString)
                    End If
                    CleanupDT(DT)
                End If
            End If

            If Mobile = "" Then
                MyMsgBox("No mobile number found for this " & who & " - unable to send SMS.")
                Return False
            End If

            If Not SMSModule.ValidMobile(Mobile) Then
                MyMsgBox("Invalid mobile - unable to send SMS.")
                Return False
            End If

            ' The final argument is True for every item type except tasks (ItemType 3).
            If SendSingleSMS(CID, 0, 0, SID, Mobile, msg, "", "", "", False, ItemType <> 3) Then Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Deletes a task, note or appointment after confirmation, returning True only when the user
    ''' agreed and the DELETE was issued. Permission comes from either rule: the current user
    ''' created it or CreatorID is 0, or it is not task type 4 and is assigned to the current user,
    ''' to CurrentUserClass or to 0. So a type 4 item can be removed only by its creator or when
    ''' CreatorID is 0. A missing row returns False with no message.
    ''' </summary>
    Public Function DoDeleteTask(tid As Integer) As Boolean
        Dim DT As DataTable = Nothing
        Dim itn As String = ""
        Dim canDel As Boolean = False
        Dim DidDelete As Boolean = False

        If MySQLQuickQuery("Select ItemType,CreatorID,ForID,TaskType from Tasks WHERE TaskID = " & tid, DT) Then
            itn = GetTaskItemType(DT.Rows(0)("ItemType"))
            If DT.Rows(0)("CreatorID") = CurrentUserID Or DT.Rows(0)("CreatorID") = 0 Then
                canDel = True
            End If
            If DT.Rows(0)("TaskType") <> 4 And
                    (DT.Rows(0)("ForID") = CurrentUserID Or
                    DT.Rows(0)("ForID") = CurrentUserClass Or
                    DT.Rows(0)("ForID") = 0) Then
                canDel = True
            End If
            If canDel Then
                If YesNo("Are you sure you want to delete this " & itn & "?", "Delete " & itn & "?") Then
                    MySQLExecute("DELETE FROM Tasks WHERE TaskID = " & tid)
                    ' Other open forms are told the item changed, with the item type name plus "
                    ' Update" as the text and the task ID.
                    FormMessage(MessageCode.M_GuiHasChanged, itn & " Update", tid)
                    DidDelete = True
                End If
            Else
                MyMsgBox("You are not allowed to delete this " & itn & ".")
            End If
        End If
        CleanupDT(DT)
        Return DidDelete
    End Function

    ''' <summary>
    ''' Fills tsk with the number of open client tasks for CID (ItemType 3, TaskType 2, no EndDT)
    ''' and nt with the latest EndDT among finished notes or tasks for that client, formatted
    ''' dd/MM/yy. Both outputs start empty, and nt stays empty when Max returns NULL because nothing
    ''' is finished.
    ''' </summary>
    Public Sub GetOSLast(CID As Integer, ByRef tsk As String, ByRef nt As String)
        Dim DT As DataTable = Nothing
        Dim sq As String

        tsk = ""
        nt = ""

        sq = "Select Count(StartDT) AS `Cnt` FROM Tasks WHERE IsNull(EndDT) AND LinkID = " & CID & " AND ItemType = 3 AND TaskType = 2"
        If MySQLQuickQuery(sq, DT) Then
            tsk = DT.Rows(0).Item("Cnt").ToString
        End If
        CleanupDT(DT)

        sq = "Select Max(EndDT) AS `Mx` FROM Tasks WHERE not IsNull(EndDT) AND LinkID = " & CID & " AND (ItemType = 1 OR ItemType = 3) AND TaskType = 2"
        If MySQLQuickQuery(sq, DT) Then
            If Not IsDBNull(DT.Rows(0).Item("Mx")) Then nt = CDate(DT.Rows(0).Item("Mx")).ToString("dd/MM/yy")
        End If
        CleanupDT(DT)
    End Sub

    ''' <summary>
    ''' Shows a DoubleChoiceForm with the caption and two button labels, tagged with OriginatorID
    ''' through DependencyID. For OriginatorID -1 a StepForm built around the same dialog is shown
    ''' as well, carrying the caption in its step text.
    ''' </summary>
    Public Sub GetDoubleChoice(OriginatorID As Integer, Caption As String, Choice1 As String, Choice2 As String)
        Dim DC As New DoubleChoiceForm

        DC.DependencyID = OriginatorID
        DC.Text = Caption
        DC.CaptionLabel.Text = Caption
        DC.Button1.Text = Choice1
        DC.Button2.Text = Choice2
        MyShowForm(DC)
        If OriginatorID = -1 Then
            Dim SF As New StepForm(DC)
            SF.StepText.Text = Caption
            MyShowForm(SF)
        End If
    End Sub

    ''' <summary>
    ''' Returns GetClientAddress's text for the client row, or an empty string for invalid IDs or
    ''' lookups that do not succeed.
    ''' </summary>
    Public Function RetrieveClientAddress(CID As Integer) As String
        Dim DT As DataTable = Nothing
        Dim Res As String = ""

        If Not ValidID(CID) Then Return ""

        If MySQLQuickQuery("Select * from Clients WHERE ClientID = " & CID, DT) Then
            Res = GetClientAddress(DT.Rows(0))
        End If
        CleanupDT(DT)

        Return Res
    End Function

    ''' <summary>
    ''' Returns the client's stored Email, or an empty string for invalid IDs or lookups that do not
    ''' succeed.
    ''' </summary>
    Public Function GetClientEmail(CID As Integer) As String
        Dim DT As DataTable = Nothing
        Dim Res As String = ""

        If Not ValidID(CID) Then Return ""

        If MySQLQuickQuery("Select Email from Clients WHERE ClientID = " & CID, DT) Then
            Res = DT.Rows(0)("Email")
        End If
        CleanupDT(DT)

        Return Res
    End Function

    ''' <summary>
    ''' An id of 0 opens a new equipment record prefilled with the Equipment text; otherwise eq is
    ''' ignored and the record is opened.
    ''' </summary>
    Public Sub DoEquipment(id As Integer, Optional eq As String = "")
        If id = 0 Then
            DoForm(PicklistModule.PickMode.PM_Equipment, id, New Object() {"Equipment", eq})
        Else
            DoForm(PicklistModule.PickMode.PM_Equipment, id)
        End If
    End Sub

    ''' <summary>
    ''' New incidents are prefilled with the current user as opener and today's date as a dd/MM/yy
    ''' string.
    ''' </summary>
    Public Sub DoIncident2(id As Integer)
        If id = 0 Then
            DoForm(PicklistModule.PickMode.PM_Incidents2, id, New Object() {"OpenedBy", CurrentUserID, "OpenedDate", Now.ToString("dd/MM/yy")})
        Else
            DoForm(PicklistModule.PickMode.PM_Incidents2, id)
        End If
    End Sub

    Public Sub DoIncident(id As Integer)
        DoForm(PicklistModule.PickMode.PM_Incidents, id)
    End Sub

    ''' <summary>
    ''' Finds reminders that are due for this user and shows them one after another. Task IDs are
    ''' copied into a list and the DataTable released before any popup opens, because each
    ''' ShowReminder call runs its own query and waits on a modal dialog. Shutdown and a lost
    ''' connection are checked before each row and each popup, so a long queue stops part way when
    ''' either happens.
    ''' </summary>
    Public Sub CheckReminders()
        Dim DT As DataTable = Nothing
        Dim sq As String
        Dim DN As String
        Dim TID As Integer
        Dim TaskList As New List(Of Integer)

        If ShuttingDown Or Not MySQLIsConnected() Then Exit Sub

        ' Now is rendered as a quoted 'yyyy-MM-dd HH:mm:ss' literal (the escaped apostrophes
        ' produce the quotes) so it can go straight into the SQL comparisons.
        DN = Now.ToString("\'yyyy-MM-dd HH:mm:ss\'")

        ' A row qualifies when its status is not 2 and either it has no snooze and a positive
        ' Remind whose RemindDT has passed, or it has a snooze whose SnoozeDT has passed.
        ' Appointments count only when assigned to the current user; tasks also when assigned to
        ' the user's class or to 0. Notes (ItemType 1) are not selected.
        sq = "Select TaskID from Tasks " &
            "WHERE Status <> 2 " &
            "AND ((Snooze = 0 AND Remind > 0 AND RemindDT <= " & DN & ") " &
            "OR (Snooze > 0 AND SnoozeDT <= " & DN & ")) " &
            "AND ((ItemType = 2 AND ForID = " & CurrentUserID & ") " &
            "OR (ItemType = 3 AND (ForID = " & CurrentUserID & " " &
            "OR ForID = " & CurrentUserClass & " " &
            "OR ForID = 0)))"

        If MySQLQuickQuery(sq, DT, True) Then
            For i = 0 To DT.Rows.Count - 1
                If ShuttingDown Or Not MySQLIsConnected() Then Exit For
                TID = GetInteger(DT.Rows(i)("TaskID"))
                TaskList.Add(TID)
            Next
        End If
        CleanupDT(DT)

        If TaskList.Count > 0 Then
            For Each TID In TaskList
                If ShuttingDown Or Not MySQLIsConnected() Then Exit Sub
                ShowReminder(TID)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Clears both reminder and snooze state, so the CheckReminders query no longer matches the row
    ''' and a later ShowReminder for it closes any open popup instead of showing one.
    ''' </summary>
    Public Sub DismissTask(TaskID As Integer)
        MySQLExecute("UPDATE Tasks SET Remind = 0, RemindDT = Null, Snooze = 0, SnoozeDT = Null WHERE TaskID = " & TaskID)
    End Sub

    ''' <summary>
    ''' Shows or refreshes the reminder popup for one task, reusing an already open PopupForm for
    ''' the same TaskID rather than creating a second. The row is read afresh, so a task dismissed
    ''' or completed since CheckReminders listed it is caught by the test below.
    ''' </summary>
    Public Sub ShowReminder(TaskID As Integer)
        Dim DT As DataTable = Nothing
        Dim DR As DataRow
        Dim PF As PopupForm
        Dim sq As String
        Dim exF As Boolean
        Dim PFLoop As PopupForm

        sq = "Select * FROM Tasks WHERE TaskID = " & TaskID
        If Not MySQLQuickQuery(sq, DT, True) Then Exit Sub
        DR = DT.Rows(0)

        PF = Nothing
        exF = False

        For Each PFLoop In Application.OpenForms.OfType(Of PopupForm)().ToList()
            If PFLoop.TaskID = TaskID Then
                exF = True
                PF = PFLoop
            End If
        Next

        ' VB evaluates And before Or, so this reads (Remind = 0 And Snooze = 0) Or Status = 2: a
        ' task with neither reminder nor snooze, or at status 2, closes any open popup for it and
        ' shows nothing.
        If DR.Item("Remind") = 0 And DR.Item("Snooze") = 0 Or DR.Item("Status") = 2 Then
            If exF Then PF.Close() : PF = Nothing
            CleanupDT(DT)
            Exit Sub
        End If

        If Not exF Then PF = New PopupForm

        PF.TaskID = DR.Item("TaskID")
        PF.TaskType = DR.Item("TaskType")
        PF.ItemType = DR.Item("ItemType")

        ' A start time already in the past marks the reminder overdue: the overdue picture is
        ' shown and the when label turns bold in OverdueColour. Otherwise both are reset, which
        ' matters when a reused popup was showing an overdue state before.
        If DR.Item("StartDT") < Now() Then
            PF.OverduePic.Visible = True
            PF.WhenLabel.ForeColor = OverdueColour
            PF.WhenLabel.Font = New Font(PF.WhenLabel.Font, FontStyle.Bold)
        Else
            PF.OverduePic.Visible = False
            PF.WhenLabel.ForeColor = SystemColors.ControlText
            PF.WhenLabel.Font = New Font(PF.WhenLabel.Font, FontStyle.Regular)
        End If

        ' Appointments show a date plus a start-to-end time range; tasks show only the due date
        ' and time. Other item types leave the captions as they were.
        Select Case DR.Item("ItemType")
            Case 2
                PF.Text = "Appointment reminder"
                PF.WhatLabel.Text = DR.Item("TaskTitle")
                PF.WhenLabel.Text = "On " & FormatDateTime(DR.Item("StartDT"), DateFormat.LongDate) &
                    " from " & FormatDateTime(DR.Item("StartDT"), DateFormat.ShortTime) & " to " & FormatDateTime(DR.Item("EndDT"), DateFormat.ShortTime)
            Case 3
                PF.Text = "Task reminder"
                PF.WhatLabel.Text = DR.Item("TaskTitle")
                PF.WhenLabel.Text = "Due " & FormatDateTime(DR.Item("StartDT"), DateFormat.LongDate) &
                    " at " & FormatDateTime(DR.Item("StartDT"), DateFormat.ShortTime)
        End Select
        CleanupDT(DT)

        ' ShowDialog blocks until the popup closes; the form is disposed afterwards on both the
        ' normal and the exception path.
        Try
            PF.ShowDialog()
            PF.Dispose()
        Catch ex As Exception
            PF?.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Polls the remote booking service and opens a RemoteBookingForm for the first booking found
    ''' waiting. Returns without polling when bookings are off, when shutting down or disconnected,
    ''' or when a booking form is already open, so at most one is shown at a time. The reply is a
    ''' header line of semicolon-separated column names followed by one line per booking in the same
    ''' column order.
    ''' </summary>
    Public Sub CheckRemoteBookings()
        If Not RemoteBookings Then Exit Sub
        If ShuttingDown Or Not MySQLIsConnected() Then Exit Sub
        If Application.OpenForms.OfType(Of RemoteBookingForm).Any() Then Exit Sub

        Dim orgid As Integer
        Dim Res As String
        Dim lines() As String
        Dim state As Integer
        Dim stat As String
        Dim args() As String
        Dim i As Integer
        Dim line As String
        Dim args2() As String
        Dim RBID As Integer
        Dim RBF As RemoteBookingForm
        Dim RBFL As RemoteBookingForm

        orgid = GetOrgID()
        Res = MyGetURL("https://www.vendor.example/central/checkbookings.asp?OrgID=" & orgid & "&SiteID=" & SiteID)
        lines = Split(Res, vbCrLf)
        If Not IsArray(lines) Then Exit Sub

        ' state 0 means the header has not been recognised yet; data lines are read only once it
        ' has (state 1). args keeps the header columns for the name matching below, which is why
        ' data lines go into args2.
        state = 0
        For Each line In lines
            Select Case state
                Case 0
                    stat = ""
                    args = Split(line, ";")
                    If IsArray(args) Then
                        ' The status column is found by its position from the end: with a header
                        ' of 10 columns (UBound 9) it is column 5. Headers of five columns or
                        ' fewer leave stat empty and are not accepted.
                        If UBound(args) > 4 Then stat = args(UBound(args) - 4)
                        If args(0) = "BookingID" And stat = "Status" Then
                            ' everything ok
                            state = 1
                        End If
                    End If
                Case 1
                    stat = ""
                    args2 = Split(line, ";")
                    If IsArray(args2) Then
                        RBID = GetInteger(args2(0))
                        If UBound(args2) > 4 Then stat = args2(UBound(args2) - 4)
                        ' Only a positive booking ID (by ValidID) with status Waiting opens a
                        ' form; other lines are skipped and the loop moves on.
                        If ValidID(RBID) And stat = "Waiting" Then
                            ' got one
                            state = 1

                            ' Let's construct a RemoteBooking Form here...
                            RBF = New RemoteBookingForm
                            RBFL = RBF
                            RBFL.EEID.Text = ""
                            RBFL.CommID.Text = ""
                            For Each c In GetAllFormControls(RBFL)
                                ' Only controls tagged "Param" are filled (the booking times too,
                                ' inside TimePanel), by matching the control Name to the header
                                ' column name. Checkboxes are checked only by the exact text "True".
                                If c.Tag = "Param" Then
                                    For i = LBound(args) To UBound(args)
                                        If args(i) = c.Name Then
                                            If TypeOf c Is CheckBox Then
                                                If args2(i) = "True" Then
                                                    CType(c, CheckBox).Checked = True
                                                Else
                                                    CType(c, CheckBox).Checked = False
                                                End If
                                            Else
                                                c.Text = args2(i)
                                            End If
                                        End If
                                    Next
                                End If
                            Next
                            ' A booking that sets neither IsPrivate nor IsBusiness is treated as
                            ' private.
                            If Not RBFL.IsPrivate.Checked And Not RBFL.IsBusiness.Checked Then RBFL.IsPrivate.Checked = True

                            ' Estimate requests hide the time panel and get the estimate title;
                            ' bookings show the times and the booking title.
                            If RBFL.Estimate.Checked Then
                                RBFL.TimePanel.Visible = False
                                RBFL.Text = "Remote Estimate Request"
                            Else
                                RBFL.TimePanel.Visible = True
                                RBFL.Text = "Remote Booking Request"
                            End If

                            RBFL = Nothing

                            Beep()
                            MyShowForm(RBF)

                            ' Returning after the first form means other waiting bookings are
                            ' picked up on later calls, once this form has closed and the
                            ' open-form check above lets polling run again.
                            Exit Sub
                        End If
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Answers parts-inquiry messages sent by DoEnquiry on other sites, running only with
    ''' RemoteListen on, a non-empty SiteID and a live connection. The reply must start with START
    ''' and end with FINISH; each line between is split on semicolons and needs at least five
    ''' fields: message ID, a second field, the sender's site ID, a name compared with "Parts
    ''' Inquiry", and the part number.
    ''' </summary>
    Public Sub CheckRemoteEnquiries()
        If Not RemoteListen Then Exit Sub
        If SiteID = "" Then Exit Sub

        If ShuttingDown Or Not MySQLIsConnected() Then Exit Sub

        Dim DT As DataTable = Nothing

        Dim orgid As Integer
        Dim Res As String
        Dim lines() As String
        Dim line As String
        Dim args() As String
        Dim i As Integer
        Dim id As Integer
        Dim stat As Integer
        Dim gid As Integer
        Dim fromname As String
        Dim pnum As String
        Dim qty As Integer
        Dim gok As Boolean
        Dim lgid As String

        orgid = GetOrgID()
        Res = MyGetURL("https://www.vendor.example/client/msg_listen.asp?OrgID=" & orgid & "&SiteID=" & SiteID)
        lines = Split(Res, vbCrLf)
        If Not IsArray(lines) Then Exit Sub
        ' Without both markers the whole reply is ignored, so a truncated download does nothing.
        If lines(LBound(lines)) = "START" And lines(UBound(lines)) = "FINISH" Then
            For i = LBound(lines) + 1 To UBound(lines) - 1
                line = lines(i)
                id = 0
                stat = 0
                gid = 0
                fromname = ""
                pnum = ""
                args = Split(line, ";")
                If IsArray(args) Then
                    ' Lines with fewer than five fields keep the zero and empty defaults set above
                    ' and so never match "Parts Inquiry".
                    If UBound(args) >= 4 Then
                        id = GetInteger(args(0))
                        Dim mdt As Integer = GetInteger(args(1))
                        gid = GetInteger(args(2))
                        fromname = args(3)
                        pnum = args(4)
                    End If
                End If

                If fromname = "Parts Inquiry" Then
                    ' We have a parts inquiry
                    gok = False
                    ' Only senders whose site ID appears in RemoteGroups are answered; lgid is a
                    ' string, so the comparison with the integer gid goes through VB's conversion
                    ' rules.
                    For Each lgid In RemoteGroups
                        If lgid = gid Then
                            gok = True
                            Exit For
                        End If
                    Next
                    If gok Then
                        qty = 0
                        ' A part number not found locally is answered with quantity 0, so the
                        ' enquirer gets a reply either way.
                        If MySQLQuickQuery("Select Quantity from Parts WHERE PartNumber = " & CreateMySQLQueryString(pnum), DT) Then
                            qty = DT.Rows(0)("Quantity")
                        End If
                        CleanupDT(DT)

                        ' The reply names this site as sender and the enquirer as recipient, uses
                        ' the subject DoEnquiry waits for, passes the original message ID as
                        ' ReplyToID and carries the quantity as its body.
                        Res = MyGetURL("https://www.vendor.example/client/msg_send.asp?OrgID=" & orgid & "&FromSiteID=" & SiteID & "&ToSiteID=" & gid &
                                       "&Subject=" & System.Web.HttpUtility.UrlEncode("Parts Inquiry Reply") & "&ReplyToID=" & id &
                                       "&Body=" & System.Web.HttpUtility.UrlEncode(qty))

                        ' Any reply other than Ok stops answering the remaining lines in this
                        ' poll.
                        If Res <> "Ok" Then Exit For
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Shows site messages pushed from the service and records each one in the SMs table. Lines
    ''' between START and FINISH are joined without separators into one message, and a backslash
    ''' followed by n in the text becomes a line break. When at least one message was shown, the
    ''' service is told they are done and the PM_SMsg picklist is marked stale.
    ''' </summary>
    Public Sub CheckSiteMessages()
        If Not DBSiteMessages Then Exit Sub
        If Not SiteMessages Then Exit Sub
        If ShuttingDown Or Not MySQLIsConnected() Then Exit Sub

        Dim orgid As Integer
        Dim res() As String
        Dim line As String
        Dim m As String
        Dim cs As Boolean

        orgid = GetOrgID()
        res = Split(MyGetURL("https://www.vendor.example/premium/utility/sitemessages_get.asp?OrgID=" & orgid & "&SiteID=" & System.Web.HttpUtility.UrlEncode(SiteID)), vbCrLf)
        m = ""
        cs = False
        If IsArray(res) Then
            For Each line In res
                Select Case line
                    Case "START"
                        m = ""
                    Case "FINISH"
                        m = Trim(m)
                        ' Example: lines "Hello" plus backslash-n and "World" build one message
                        ' shown on two lines. A block that trims to nothing is neither shown nor
                        ' stored.
                        m = Replace(m, "\n", vbCrLf)
                        If m <> "" Then
                            Dim SM As New SiteMessageForm
                            SM.SM.Text = m
                            SM.ShowDialog()
                            ' The message is stored after its dialog closes, dated with
                            ' GetMyDateFromDate(Now).
                            MySQLExecute("INSERT INTO SMs (SM,SMDate) VALUES (" & CreateMySQLQueryString(m) & "," & GetMyDateFromDate(Now) & ")")
                            cs = True
                        End If
                    Case Else
                        m &= line
                End Select
            Next
        End If
        If cs Then
            MyGetURL("https://www.vendor.example/premium/utility/sitemessages_done.asp?OrgID=" & orgid & "&SiteID=" & System.Web.HttpUtility.UrlEncode(SiteID))
            PickListIsOld(PicklistModule.PickMode.PM_SMsg)
        End If
    End Sub

    ''' <summary>
    ''' Lives at module level, outside any single call, and is cleared by CheckOnlineInvoices after
    ''' each supplier run.
    ''' </summary>
    Private Retrieving As Boolean = False

    ' --------------------------------------------------------------------------------

    Public Sub DoInvoiceRetrieval()
        ' Runs invoice retrieval for two suppliers in turn, each with its own supplier ID,
        ' database and machine enable flags, GLN and profit-maintenance setting; the second run
        ' starts only after the first has reset Retrieving and ended its operation.
        CheckOnlineInvoices("Repco", RepcoSupplierID, DBRID, RID, GLN, RIDProfit)
        CheckOnlineInvoices("NAPA", NAPASupplierID, DBCID, CID, CLN, CIDProfit)
    End Sub

    Private Sub CheckOnlineInvoices(ForWho As String, TheSupplierID As Integer, DBEnabled As Boolean, MachineEnabled As Boolean, TheGLN As String, MaintainProfit As Boolean)
        ' Retrieving stops a second retrieval from starting while one is running, including one triggered
        ' from inside its own dialogs. It is only set once InitOp succeeds, so a refused start
        ' leaves it clear.
        If Retrieving Then Exit Sub

        ' When InitOp refuses the operation, nothing else happens and Retrieving stays clear.
        If Not InitOp(ForWho & " invoice retrieval...", False, False) Then Exit Sub
        Retrieving = True

        WaitOn()
        Try
            ' Exceptions are reported here so that WaitOff, the Retrieving reset and EndOp always run.
            CheckOnlineInvoices_(ForWho, TheSupplierID, DBEnabled, MachineEnabled, TheGLN, MaintainProfit)
        Catch ex As Exception
            HandleException(ex, "while retrieving " & ForWho & " invoices")
        End Try
        WaitOff()

        Retrieving = False
        EndOp()
    End Sub

    ''' <summary>
    ''' Acknowledges one downloaded invoice number to the service, tagged with this computer's name.
    ''' Skipped in the IDE and when TheInvNo is empty, so invoices whose LastInvNo was cleared after
    ''' a failure are not acknowledged. Tries up to three times, one second apart, stopping early on
    ''' the reply "0".
    ''' </summary>
    Private Sub DoRidGot(TheGLN As String, TheInvNo As String)
        Dim res As String
        Dim cnt As Integer

        If InIDE() Then Exit Sub
        If TheInvNo = "" Then Exit Sub

        cnt = 0
        Do
            cnt += 1
            res = MyGetURL("https://www.vendor.example/premium/utility/rid_got.asp?GLN=" & System.Web.HttpUtility.UrlEncode(TheGLN) & "&InvNo=" & System.Web.HttpUtility.UrlEncode(TheInvNo) & "&ComputerName=" & System.Web.HttpUtility.UrlEncode(GetAutomationClientName))
            If res = "0" Then Exit Do
            If cnt >= 3 Then Exit Do
            Pause(1)
        Loop
    End Sub

    ''' <summary>
    ''' Public so other code can turn the duplicate-invoice remember option on or off;
    ''' CheckOnlineInvoices_ resets it to False at the start of each run.
    ''' </summary>
    Public Sub SetRetrievalRemember(OnOff As Boolean)
        RetrievalRemember = OnOff
    End Sub

    ''' <summary>
    ''' Downloads one supplier's invoices and turns them into POs, parts and PO items. The feed
    ''' interleaves invoice header lines with the item lines of that invoice; id holds the PO being
    ''' filled and LastInvNo its invoice number. Each header first posts the previous PO with
    ''' TransactionPO and acknowledges it through DoRidGot, then creates the new one; the last PO is
    ''' posted after the loop. Counters feed the closing summary.
    ''' </summary>
    Private Sub CheckOnlineInvoices_(ForWho As String, TheSupplierID As Integer, DBEnabled As Boolean, MachineEnabled As Boolean, TheGLN As String, MaintainProfit As Boolean)
        If Not DBEnabled Then Exit Sub
        If Not MachineEnabled Then Exit Sub
        If ShuttingDown Or Not MySQLIsConnected() Then Exit Sub
        ' No retrieval starts while HaveTransaction reports an open transaction, because each
        ' invoice is posted inside its own MyBeginTransaction below.
        If HaveTransaction() Then Exit Sub ' Try again later...

        Dim s As Integer = TheSupplierID
        If Not ValidID(s) Then
            MyMsgBox("Unable to check for " & ForWho & " invoices - you must specify a " & ForWho & " supplier in settings.")
            Exit Sub
        End If

        ' Each run starts with no remembered duplicate answer, so the first duplicate of a run
        ' always prompts.
        SetRetrievalRemember(False)
        Dim AnsWhat As String = ""

        Dim sq As String
        Dim DT As DataTable = Nothing
        Dim DTb As DataTable = Nothing
        Dim terms As String = ""

        ' Retrieve Supplier Payment Terms
        sq = "SELECT terms FROM suppliers WHERE supplierid = " & s
        ' Payment terms are read once and used for every PO's POTerms and due date in this run; a
        ' missing supplier row leaves them empty.
        If MySQLQuickQuery(sq, DT) Then
            terms = DT.Rows(0)("terms").ToString()
        End If
        CleanupDT(DT)

        Dim gotStart As Boolean = False
        Dim gotFinish As Boolean = False
        Dim recno As Integer = 0
        Dim badrecno As Integer = 0
        Dim id As Integer = 0
        Dim LastInvNo As String = ""
        Dim curInvNo As String = ""
        Dim goneOk As Boolean = False
        Dim pcnt As Integer = 0
        Dim ex As Integer = 0
        Dim credit As Integer = 0
        Dim debit As Integer = 0
        Dim p As Integer = 0
        Dim newparts As Integer = 0
        Dim newitems As Integer = 0

        OpStatusUpdate("Retrieving " & ForWho & " invoices...")
        ' The service returns the pending invoices for this GLN as lines; only lines after START
        ' are treated as records, and blank lines are skipped. Progress is reported per line
        ' against the last index.
        Dim l() As String = Split(MyGetURL("https://www.vendor.example/premium/utility/rid_get2.asp?GLN=" & System.Web.HttpUtility.UrlEncode(TheGLN) & "&ComputerName=" & System.Web.HttpUtility.UrlEncode(GetAutomationClientName)), vbCrLf)
        Dim L0 As String
        If IsArray(l) Then
            For i = LBound(l) To UBound(l)
                L0 = l(i)
                If Trim(L0) <> "" Then
                    If L0 = "START" Then
                        gotStart = True
                    ElseIf L0 = "FINISH" Then
                        gotFinish = True
                    ElseIf gotStart Then
                        ' Record Entries
                        Dim ll() As String = Split(L0, vbTab)
                        If IsArray(ll) Then
                            ' A valid record has exactly 16 tab-separated fields with * in the
                            ' first and last. As used below: field 1 is the invoice number, 2 the
                            ' PO type (B or C), 3 zero on header lines, 4 the date as an integer,
                            ' 6 a purchase-order number, 7 to 9 the ex-tax, tax and inc-tax
                            ' amounts, 10 the SKU, 11 the description, 12 the quantity, 13 the
                            ' unit price and 14 the value used as rboRRP.
                            If UBound(ll) - LBound(ll) + 1 = 16 And ll(LBound(ll)) = "*" And ll(UBound(ll)) = "*" Then
                                recno += 1

                                ' Field 3 of zero marks an invoice header; any other value is an
                                ' item line for the PO currently in id.
                                If GetInteger(ll(3)) = 0 Then ' New Invoices
                                    ' Before a new invoice starts, the previous PO is posted in
                                    ' its own transaction. If posting fails it is rolled back and
                                    ' counted in ex, its PO and items are deleted, and LastInvNo
                                    ' is cleared so the DoRidGot call below does not acknowledge
                                    ' it.
                                    If id <> 0 Then
                                        ' End Invoice
                                        If Not MyBeginTransaction(ForWho & " - PO") Then Throw New Exception("Unable to begin transaction.")
                                        If TransactionPO(id, ForWho) Then
                                            MyCommit(ForWho & " - PO")
                                            pcnt += 1
                                        Else
                                            MyRollback(ForWho & " - PO")
                                            ex += 1
                                            LastInvNo = ""
                                            ' we need to delete the po
                                            MySQLExecute("DELETE FROM POs WHERE POID = " & id)
                                            MySQLExecute("DELETE FROM POItems WHERE POID = " & id)
                                        End If
                                    End If

                                    ' Acknowledges the invoice just finished; on the first header,
                                    ' or after a failure, LastInvNo is empty and nothing is sent.
                                    DoRidGot(TheGLN, LastInvNo)

                                    ' Start Invoice - Create PO
                                    LastInvNo = ll(1)
                                    curInvNo = LastInvNo
                                    id = 0
                                    goneOk = True
                                    ' An existing PO of the same type, supplier and reference
                                    ' means this invoice was imported before, and the user decides
                                    ' what happens to the new data.
                                    sq = "Select POID,PORef FROM POs WHERE POType = " & CreateMySQLQueryString(ll(2)) & " AND SupplierID = " & s & " AND PORef = " & CreateMySQLQueryString(LastInvNo)
                                    If MySQLQuickQuery(sq, DT) Then
                                        ' this is done
                                        Dim oPOID As Integer
                                        Dim PORef As String
                                        Dim LongWhat As String
                                        Dim ANS As String
                                        oPOID = DT.Rows(0)("POID")
                                        PORef = DT.Rows(0)("PORef")
                                        LongWhat = ""
                                        If ll(2) = "B" Then LongWhat = "Bill"
                                        If ll(2) = "C" Then LongWhat = "Supplier Credit"
                                        Dim DupWhat As String = LongWhat & " " & PORef
                                        ' The dialog is skipped only when remember is on and an
                                        ' answer was already given in this run; that answer is
                                        ' then reused for each later duplicate.
                                        If Not RetrievalRemember Or AnsWhat = "" Then
                                            Dim R As New DuplicatePOForm
                                            R.Text = "New data for " & DupWhat
                                            R.MainLabel.Text = "New data has been downloaded for the existing " & DupWhat & "."
                                            R.DoWhatLabel0.Text = "Replace the existing " & LongWhat & " with the new data."
                                            R.DoWhatLabel1.Text = "Keep the existing " & LongWhat & ". Create a new " & LongWhat & " with the new data, and give it a new Invoices/Ref#."
                                            R.DoWhatLabel2.Text = "Keep the existing " & LongWhat & ". Ignore the new data."
                                            ' The dialog is shown between HoldWait() and
                                            ' HoldWait(True) and kept on top so it does not end up
                                            ' behind other windows during the long-running
                                            ' operation.
                                            HoldWait()
                                            R.TopMost = True
                                            ' Cancel means replace, Continue (Yes) means create a new
                                            ' reference, and Ignore means keep the existing PO and
                                            ' skip the new data.
                                            Select Case R.ShowDialog()
                                                Case DialogResult.Cancel
                                                    AnsWhat = "Replace"
                                                Case DialogResult.Yes
                                                    AnsWhat = "New"
                                                Case DialogResult.Ignore
                                                    AnsWhat = "Keep"
                                                Case Else
                                                    ' do nothing
                                                    AnsWhat = ""
                                            End Select
                                            HoldWait(True)
                                            R.Dispose()
                                        End If
                                        ANS = AnsWhat
                                        ' Replace first undoes the old PO's posting; only when
                                        ' that commits are its items deleted, linked jobs
                                        ' reverted, and the PO row and its payment allocations
                                        ' removed, after which the new data is imported under the
                                        ' same reference. A failed undo rolls back, skips the new
                                        ' data and clears LastInvNo so the invoice is not
                                        ' acknowledged.
                                        If ANS = "Replace" Then
                                            If Not MyBeginTransaction(ForWho & " - POUndo") Then Throw New Exception("Unable to begin transaction.")
                                            If TransactionPOUndo(oPOID) Then
                                                MyCommit(ForWho & " - POUndo")

                                                ' delete po items
                                                MySQLExecute("DELETE FROM POItems WHERE POID = " & oPOID)

                                                ' revert jobs back to pending
                                                UpdateJobsFromPO(oPOID)

                                                MySQLExecute("DELETE FROM POs WHERE POID = " & oPOID)
                                                DeletePOPayAlloc(oPOID)
                                            Else
                                                MyRollback(ForWho & " - POUndo")
                                                goneOk = False
                                                LastInvNo = ""
                                            End If
                                        ElseIf ANS = "New" Then
                                            ' New takes the first free reference by appending _1,
                                            ' _2 and so on: if INV55 and INV55_1 both exist for
                                            ' this type and supplier, the new PO gets INV55_2.
                                            ' LastInvNo keeps the plain invoice number for the
                                            ' acknowledgement.
                                            Dim q As Integer = 0
                                            Dim inuse As Boolean = False
                                            Do
                                                q = q + 1
                                                curInvNo = ll(1) & "_" & q
                                                inuse = MySQLCheckQuery("Select POID FROM POs WHERE POType = " & CreateMySQLQueryString(ll(2)) & " AND SupplierID = " & s & " AND PORef = " & CreateMySQLQueryString(curInvNo))
                                            Loop Until Not inuse
                                        ElseIf ANS = "Keep" Or ANS = "" Then
                                            ' Keep, and a dialog closed any other way, skip the
                                            ' new invoice: id becomes 0 so its item lines are
                                            ' ignored too, while LastInvNo stays set and the
                                            ' invoice is still acknowledged.
                                            goneOk = False
                                        End If
                                    End If
                                    If goneOk Then
                                        Dim pono As String = ll(6)
                                        Dim paid As Integer
                                        paid = 0
                                        ' A bill carrying a purchase-order number is linked
                                        ' through LinkPOID to the existing type P PO with that
                                        ' reference; otherwise LinkPOID is 0.
                                        If ll(2) = "B" And pono <> "" Then
                                            sq = "Select POID from POs WHERE POType = 'P' AND SupplierID = " & s & " AND PORef = " & CreateMySQLQueryString(pono)
                                            If MySQLQuickQuery(sq, DTb) Then
                                                paid = DTb.Rows(0)("POID")
                                            End If
                                            CleanupDT(DTb)
                                        End If
                                        Dim MyRS As New MyRSClass
                                        MyRS.DoQuery("POs")
                                        If MyRS.AddNew Then
                                            MyRS("RIT") = True
                                            MyRS("LinkPOID") = paid
                                            MyRS("POType") = ll(2)
                                            MyRS("SupplierID") = s
                                            MyRS("POTerms") = terms
                                            ' The due date comes from CalcDueDate applied to the
                                            ' invoice date and the supplier terms read at the
                                            ' start.
                                            MyRS("PODate") = GetInteger(ll(4))
                                            MyRS("DueDate") = CalcDueDate(GetInteger(ll(4)), terms)
                                            MyRS("PORef") = curInvNo
                                            MyRS("POTotalEx") = GetCurrency(ll(7))
                                            MyRS("POTaxAmt") = GetCurrency(ll(8))
                                            MyRS("POTotalInc") = GetCurrency(ll(9))
                                            If pono <> "" Then
                                                MyRS("Comments") = "PO#: " & pono
                                            End If
                                            ' credit counts bills (type B) and debit counts
                                            ' supplier credits (type C), matching the summary
                                            ' lines. If the PO cannot be added or saved, id is 0
                                            ' and the invoice's item lines are dropped.
                                            If MyRS.Update Then
                                                id = MyRS.ID
                                                If ll(2) = "B" Then credit += 1
                                                If ll(2) = "C" Then debit += 1
                                            Else
                                                id = 0
                                            End If
                                        Else
                                            id = 0
                                        End If
                                        CleanupMyRS(MyRS)
                                    Else
                                        id = 0
                                    End If
                                Else
                                    ' Item lines are imported only while a PO is open; those after
                                    ' a skipped or failed header are discarded.
                                    If id <> 0 Then
                                        Dim PID As Integer = 0
                                        Dim sku As String = ll(10)
                                        sq = "Select * from Parts WHERE PartNumber = " & CreateMySQLQueryString(sku)
                                        Dim MyRSP As New MyRSClass
                                        ' An existing part with this SKU is updated from the line;
                                        ' otherwise a new part is created below. Either way PID
                                        ' then links the PO item to the part.
                                        If MyRSP.DoQuery(sq, "Parts", "PartID") Then
                                            PID = MyRSP.DT.Rows(0).Item("PartID")

                                            ' if purchase unit download is on, try to sort that out
                                            If PUDownload Then
                                                Dim punit As Double = GetDouble(MyRSP.DT.Rows(0).Item("PurchaseUnits"))
                                                If punit > 0 Then
                                                    Dim bqty As Double = GetDouble(ll(12))
                                                    Dim bprc As Decimal = GetCurrency(ll(7))
                                                    If bqty < punit And bqty > 0 Then
                                                        bqty = bqty * punit
                                                        ll(12) = CStr(bqty)
                                                        ll(13) = CStr(MyRound(bprc / bqty))
                                                    End If
                                                End If
                                            End If

                                            ' Update part params
                                            MyRSP.Edit()
                                            ' A part of type Catalog is switched to Inventory when
                                            ' it appears on an invoice.
                                            If MyRSP.DT.Rows(0)("PartType") = "Catalog" Then MyRSP("PartType") = "Inventory"

                                            ' Prices
                                            Dim rboCost As Decimal = GetCurrency(ll(13))
                                            ' For tax-inclusive parts the cost is scaled by 1.1
                                            ' and rounded with MyRound, so a unit price of 10.00
                                            ' becomes 11.00.
                                            If GetBoolean(MyRSP.DT.Rows(0)("TaxIncluded")) Then rboCost = MyRound(rboCost * 1.1D)
                                            Dim curCost As Decimal = MyRSP.DT.Rows(0).Item("Cost")
                                            MyRSP("Cost") = rboCost
                                            ' Profit maintenance
                                            If curCost > 0 And rboCost > curCost And MaintainProfit Then
                                                ' With profit maintenance on and the cost rising
                                                ' from a positive value, each positive Price1 to
                                                ' Price4 keeps its ratio to cost. Example: old cost
                                                ' 10.00 and Price2 15.00 (ratio 1.5) with a new cost
                                                ' of 12.00 gives Price2 18.00. A ratio above 100
                                                ' leaves that price unchanged.
                                                For pn = 1 To 4
                                                    Dim FN As String = "Price" & pn
                                                    If MyRSP.DT.Rows(0).Item(FN) > 0 Then
                                                        Dim cm As Double = GetDouble(GetCurrency(MyRSP.DT.Rows(0).Item(FN)) / GetCurrency(curCost))
                                                        If cm <= 100 Then
                                                            MyRSP(FN) = GetCurrency(GetDouble(rboCost) * GetDouble(cm))
                                                        End If
                                                    End If
                                                Next
                                            End If

                                            ' A positive field 14 value replaces Price4 and fills
                                            ' Price1 only when Price1 is 0; for parts not marked
                                            ' tax-included, the amount CalcTaxAmt gives at rate
                                            ' 0.1 is subtracted first.
                                            Dim rboRRP As Decimal = GetCurrency(ll(14))
                                            If rboRRP > 0 Then
                                                If Not GetBoolean(MyRSP.DT.Rows(0)("TaxIncluded")) Then rboRRP = rboRRP - CalcTaxAmt(rboRRP, 0.1)
                                                MyRSP("Price4") = rboRRP
                                                If MyRSP.DT.Rows(0)("Price1") = 0 Then MyRSP("Price1") = rboRRP
                                            End If
                                            ' Any existing part touched by an invoice is unhidden.
                                            MyRSP("Hidden") = False

                                            If MyRSP.Update Then
                                                p += 1
                                            End If
                                        Else
                                            ' A new part gets the parts and COGS accounts and tax
                                            ' code 1, with the SKU and description from the line;
                                            ' DefaultTaxInc decides both the 1.1 cost scaling and
                                            ' whether tax is removed from the field 14 value,
                                            ' which sets Price4 and Price1 alike.
                                            MyRSP.DoQuery("Parts", "Parts", "PartID")
                                            MyRSP.AddNew()
                                            MyRSP("AccountID") = Acc_Parts
                                            MyRSP("TaxCodeID") = 1
                                            MyRSP("COGSAccountID") = Acc_COGS
                                            MyRSP("PartNumber") = ll(10)
                                            MyRSP("Part") = ll(11)
                                            MyRSP("PartType") = "Inventory"
                                            MyRSP("TaxIncluded") = DefaultTaxInc
                                            Dim rboCost As Decimal = GetCurrency(ll(13))
                                            Dim rboRRP As Decimal = GetCurrency(ll(14))
                                            If DefaultTaxInc Then
                                                rboCost = MyRound(rboCost * 1.1D)
                                            End If
                                            MyRSP("Cost") = rboCost
                                            If rboRRP > 0 Then
                                                If Not DefaultTaxInc Then rboRRP = rboRRP - CalcTaxAmt(rboRRP, 0.1)
                                                MyRSP("Price4") = rboRRP
                                                MyRSP("Price1") = rboRRP
                                            End If
                                            If MyRSP.Update Then
                                                PID = MyRSP.ID
                                                newparts += 1
                                            End If
                                        End If
                                        CleanupMyRS(MyRSP)
                                        ' The PO item records the line's amounts against the
                                        ' current PO with tax code 1 and rate 0.1; Qty and
                                        ' UnitPrice come from fields 12 and 13 after any
                                        ' purchase-unit conversion above.
                                        Dim MyRSPOI As New MyRSClass
                                        MyRSPOI.DoQuery("POItems")
                                        If MyRSPOI.AddNew Then
                                            MyRSPOI("POID") = id
                                            MyRSPOI("PartID") = PID
                                            MyRSPOI("TV") = GetCurrency(ll(7))
                                            MyRSPOI("Qty") = GetDouble(ll(12))
                                            MyRSPOI("UnitPrice") = GetCurrency(ll(13))
                                            MyRSPOI("TotalEx") = GetCurrency(ll(7))
                                            MyRSPOI("TaxCodeID") = 1
                                            MyRSPOI("TaxRate") = 0.1
                                            MyRSPOI("TaxAmt") = GetCurrency(ll(8))
                                            MyRSPOI("TotalInc") = GetCurrency(ll(9))
                                            If MyRSPOI.Update Then
                                                newitems += 1
                                            End If
                                        End If
                                        CleanupMyRS(MyRSPOI)
                                    End If
                                End If
                            Else
                                ' Non-blank lines after START that lack 16 fields or the * markers
                                ' are counted as invalid and otherwise ignored.
                                badrecno += 1
                            End If
                        End If
                    End If
                End If
                OpStatusProgressUpdate(i, UBound(l), "records")
            Next i
        End If
        ' The last invoice in the feed has no following header, so it is posted here with the same
        ' failure handling as inside the loop.
        If id <> 0 Then
            If Not MyBeginTransaction(ForWho & " - PO") Then Throw New Exception("Unable to begin transaction.")
            If TransactionPO(id, ForWho) Then
                MyCommit(ForWho & " - PO")
                pcnt += 1
            Else
                MyRollback(ForWho & " - PO")
                ex += 1
                LastInvNo = ""
                ' we need to delete the po
                MySQLExecute("DELETE FROM POs WHERE POID = " & id)
                MySQLExecute("DELETE FROM POItems WHERE POID = " & id)
            End If
        End If

        ' Acknowledges that final invoice, unless posting failed and cleared LastInvNo.
        DoRidGot(TheGLN, LastInvNo)

        'update on orders
        If recno > 0 Then CalcOnOrder()

        Dim mst As String = ""
        mst = ForWho & " Invoice Retrieval Complete." & vbCrLf & vbCrLf
        If recno > 0 Then mst &= CStr(recno) & " valid records downloaded." & vbCrLf
        If badrecno > 0 Then mst &= CStr(badrecno) & " invalid records found." & vbCrLf
        If credit > 0 Then mst &= CStr(credit) & " bills created." & vbCrLf
        If debit > 0 Then mst &= CStr(debit) & " credit notes created." & vbCrLf
        If newparts > 0 Then mst &= CStr(newparts) & " new part records created." & vbCrLf
        If p > 0 Then mst &= CStr(p) & " part records updated." & vbCrLf
        If pcnt > 0 Then mst &= CStr(pcnt) & " transactions successful." & vbCrLf
        If ex > 0 Then mst &= CStr(ex) & " transactions failed." & vbCrLf

        ' The summary lists only non-zero counts and is shown only when at least one record line,
        ' valid or invalid, was read.
        If recno + badrecno > 0 Then MyMsgBox(mst)
    End Sub

    ' Enhanced response checking

    Public Sub CheckBookingResponses()
        ' Fetches responses to enhanced emails and opens a prefilled RemoteBookingForm for the
        ' first one that matches a local EEs row. The reply starts with a header whose first three
        ' fields are OrgID, SiteID and EEID; after it, each line with at least 11
        ' semicolon-separated fields gives the EEID in field 2, a response date in field 4, start
        ' and end date and time integers in fields 5 to 8, and the work text in field 9.
        If Not DBEnhancedEmails Then Exit Sub
        If Not EnhancedResponse Then Exit Sub
        If ShuttingDown Or Not MySQLIsConnected() Then Exit Sub
        If Application.OpenForms.OfType(Of RemoteBookingForm).Any() Then Exit Sub ' Do not snatch a responses if one is being processed!

        Dim orgid As Integer
        Dim res As String
        Dim lines() As String
        Dim state As Integer
        Dim args() As String
        Dim EEF As RemoteBookingForm
        Dim EEFL As RemoteBookingForm
        Dim EEID As Integer
        Dim CID As Integer
        Dim VID As Integer
        Dim SID As Integer
        Dim DT As DataTable = Nothing

        orgid = GetOrgID()
        res = MyGetURL("https://www.vendor.example/ee/check.asp?OrgID=" & orgid & "&SiteID=" & System.Web.HttpUtility.UrlEncode(SiteID))
        state = 0
        lines = Split(res, vbCrLf)
        If IsArray(lines) Then
            For Each l In lines
                Select Case state
                    Case 0
                        args = Split(l, ";")
                        If IsArray(args) Then
                            If UBound(args) >= 10 Then
                                If args(0) = "OrgID" And
                                        args(1) = "SiteID" And
                                        args(2) = "EEID" Then state = 1
                            End If
                        End If
                    ' Until the header is seen every line is ignored. Lines with fewer than 11
                    ' fields leave EEID at 0 and are skipped, which also guarantees that fields 4
                    ' to 9 exist when they are read below.
                    Case Else
                        EEID = 0
                        CID = 0
                        VID = 0
                        SID = 0
                        args = Split(l, ";")
                        If IsArray(args) Then
                            If UBound(args) >= 10 Then
                                EEID = GetInteger(args(2))
                            End If
                            If ValidID(EEID) Then
                                ' The EEs row supplies the client, vehicle and service IDs, each
                                ' then read into the form; a lookup that does not succeed leaves
                                ' those fields blank. An EEID with no local row is skipped.
                                If MySQLQuickQuery("Select * FROM EEs WHERE EEID = " & EEID, DT) Then
                                    CID = DT.Rows(0)("ClientID")
                                    VID = DT.Rows(0)("VehicleID")
                                    SID = DT.Rows(0)("ServiceID")

                                    EEF = New RemoteBookingForm
                                    EEFL = EEF
                                    EEFL.EEID.Text = EEID
                                    EEFL.CommID.Text = ""

                                    If MySQLQuickQuery("Select * FROM Clients WHERE ClientID = " & CID, DT) Then
                                        With DT.Rows(0)
                                            EEFL.EE_ClientID.Text = CID
                                            EEFL.ClientCompany.Text = .Item("ClientCompany")
                                            If .Item("Private") Then EEFL.IsPrivate.Checked = True
                                            If .Item("Business") Then EEFL.IsBusiness.Checked = True
                                            EEFL.Gender.Text = .Item("Gender")
                                            EEFL.FirstName.Text = .Item("FirstName")
                                            EEFL.WorkPhone.Text = .Item("WorkPhone")
                                            EEFL.HomePhone.Text = .Item("HomePhone")
                                            EEFL.Mobile.Text = .Item("Mobile")
                                            EEFL.Address.Text = .Item("Address")
                                            EEFL.Suburb.Text = .Item("Suburb")
                                            EEFL.State.Text = .Item("State")
                                            EEFL.PostCode.Text = .Item("PostCode")
                                        End With
                                    End If
                                    CleanupDT(DT)

                                    If MySQLQuickQuery("Select * FROM Vehicles WHERE VehicleID = " & VID, DT) Then
                                        With DT.Rows(0)
                                            EEFL.EE_VehicleID.Text = VID
                                            EEFL.Registration.Text = .Item("Registration")
                                            EEFL.Make.Text = .Item("Make")
                                            EEFL.Model.Text = .Item("Model")
                                            EEFL.Year.Text = .Item("Year")
                                            EEFL.Type.Text = .Item("Type")
                                        End With
                                    End If
                                    CleanupDT(DT)

                                    If MySQLQuickQuery("Select * FROM Services WHERE ServiceID = " & SID, DT) Then
                                        With DT.Rows(0)
                                            EEFL.EE_ServiceID.Text = SID
                                            EEFL.Service.Text = .Item("Service")
                                        End With
                                    End If
                                    CleanupDT(DT)

                                    ' require success here
                                    ' mark as downloaded
                                    EEFL.StartDate.Text = GetDateStringFromMyDate(GetInteger(args(5)))
                                    EEFL.StartTime.Text = GetTimeStringFromMyTime(GetInteger(args(6)))
                                    EEFL.EndDate.Text = GetDateStringFromMyDate(GetInteger(args(7)))
                                    EEFL.EndTime.Text = GetTimeStringFromMyTime(GetInteger(args(8)))
                                    EEFL.WorkDone.Text = args(9)

                                    EEF = Nothing

                                    ' The response date from field 4 is written back to the EEs
                                    ' row before the form appears.
                                    MySQLExecute("UPDATE EEs SET ResponseDate = " & GetInteger(args(4)) & " WHERE EEID = " & EEID)

                                    Beep()
                                    MyShowForm(EEFL)
                                    ' Only one response is handled per call; the open-form check
                                    ' at the top then stops further polls until this form closes.
                                    Exit Sub
                                End If
                            End If
                            ' err, no EEID - should not happen - skip this line
                        End If
                End Select
            Next
        End If
    End Sub

    ''' <summary>
    ''' Packs the assembly version into one integer as Major*100 + Minor*10 + Build, so version
    ''' 2.3.4 gives 234.
    ''' </summary>
    Public Function GetProgramVersionNumber() As Integer
        Dim v = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
        Return v.Major * 100 + v.Minor * 10 + v.Build
    End Function

    ''' <summary>
    ''' Reports this client to the service: remote server ID, client name, program version number
    ''' and OS version string, URL-encoded where text; the reply is ignored.
    ''' </summary>
    Public Sub DoPing()
        MyGetURL("https://www.vendor.example/client/ping.asp?ServerRemoteID=" & System.Web.HttpUtility.UrlEncode(AutomationServerRemoteID) &
                 "&ClientName=" & System.Web.HttpUtility.UrlEncode(GetAutomationClientName) &
                 "&ClientVersion=" & GetProgramVersionNumber.ToString() &
                 "&OS=" & System.Web.HttpUtility.UrlEncode(Environment.OSVersion.VersionString))
    End Sub

    ''' <summary>
    ''' Returns whole seconds since the last keyboard or mouse input, or 0 when GetLastInputInfo
    ''' fails.
    ''' </summary>
    Public Function GetIdleTime() As Integer
        Dim lastInputTick As UInt32
        Dim idleTime As UInt32
        Dim plii As New LASTINPUTINFO()

        ' Windows requires cbSize to be set before the call; Marshal.SizeOf gives 8 for the two
        ' UInteger fields.
        plii.cbSize = CUInt(Marshal.SizeOf(plii))

        If GetLastInputInfo(plii) Then
            ' Both ticks are treated as unsigned 32-bit values and the difference is masked to 32
            ' bits, so a wrap-around still gives the right span: last input at 4,294,966,296 and a
            ' current tick of 1,000 give 2,000 ms, returned as 2.
            lastInputTick = plii.dwTime

            ' Get tc since last input (measured in ms)
            ' this value wraps some time in 49.7 days
            ' Div by 1000 to give sec
            idleTime = CUInt(((CLng(Environment.TickCount) And &HFFFFFFFFL) - lastInputTick) And &HFFFFFFFFL) \ 1000
            Return idleTime
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Calls ShutDown(True) once the machine has been idle for AutoLogout minutes, only when
    ''' Security is on and AutoLogout is positive; AutoLogout 15 triggers at 900 seconds idle.
    ''' </summary>
    Public Sub CheckForTimeout()
        If Security And AutoLogout > 0 Then
            Dim idle As Integer = GetIdleTime()
            If idle >= AutoLogout * 60 Then
                ShutDown(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Processes internal messages addressed to this machine, only when it is the configured
    ''' CommsNode. One message is taken per call: the lowest IMID with status 0. SMS and Email
    ''' requests are acted on here and then deleted, as is anything unrecognised; messages marked
    ''' handled stay in the table and ShowRequests is called to present them.
    ''' </summary>
    Public Sub CheckNode()
        If ShuttingDown Or Not MySQLIsConnected() Then Exit Sub
        If CommsNode = "" Then Exit Sub
        If CommsNode <> GetAutomationClientName() Then Exit Sub ' Not us, hence, not our problem

        Dim DT As DataTable = Nothing
        Dim DTi As DataTable = Nothing
        GetMainFormRef().ShowTaskPic()
        Dim newmsg As Boolean = False
        If MySQLQuickQuery("Select SQL_NO_CACHE * FROM IntMsgs WHERE `To` = " & CreateMySQLQueryString(GetAutomationClientName) & " AND `status` = 0 ORDER BY IMID ASC LIMIT 1", DT) Then
            With DT.Rows(0)
                Dim IMID As Integer
                Dim subj As String
                Dim From As String
                Dim handled As Boolean

                IMID = .Item("IMID")
                subj = .Item("Subject")
                From = .Item("From")
                handled = False
                ' Messages from this one sender are left for ShowRequests without any processing
                ' here.
                If From = "MyAutoConnect" Then
                    newmsg = True
                    handled = True
                Else

                    Dim ClientID As Integer = 0
                    Dim VehicleID As Integer = 0
                    Dim JobID As Integer = 0
                    Dim Number As String = ""
                    Dim Message As String = ""
                    Dim Email As String = ""
                    Dim Title As String = ""

                    ' Subjects are matched on their first nine characters, so "Close Job 4521"
                    ' matches Close Job and any subject starting "Remove Bu" matches that case,
                    ' while SMS, Email and Order must be the whole subject because Left returns
                    ' shorter strings unchanged.
                    Select Case Left(subj, 9)

                        Case "SMS"
                            ' New: SMS
                            ' get details
                            If MySQLQuickQuery("Select * FROM IntMsgItems WHERE IMID = " & IMID, DTi) Then
                                ' Parameters arrive as name/value rows in IntMsgItems; unknown
                                ' names are ignored and missing ones keep their defaults.
                                For j = 0 To DTi.Rows.Count - 1
                                    With DTi.Rows(j)
                                        Dim itemname As String = .Item("ItemName")
                                        Dim itemvalue As String = .Item("ItemValue")
                                        Select Case itemname
                                            Case "ClientID" : ClientID = GetInteger(itemvalue)
                                            Case "VehicleID" : VehicleID = GetInteger(itemvalue)
                                            Case "JobID" : JobID = GetInteger(itemvalue)
                                            Case "Number" : Number = CleanupNumber(itemvalue)
                                            Case "Message" : Message = itemvalue
                                            Case "Title" : Title = itemvalue
                                        End Select
                                    End With
                                Next
                            End If
                            CleanupDT(DTi)

                            ' Nothing is sent, and no message shown, unless there is a valid
                            ' ClientID, a number and a message; the request is deleted either way
                            ' because handled stays False.
                            If ValidID(ClientID) And Number <> "" And Message <> "" Then
                                If ValidMobile(Number) Then
                                    ' ok send SMS
                                    If Not SendSingleSMS(ClientID, VehicleID, JobID, 0, Number, Message, Title) Then
                                        MyMsgBox("NOTE - You received a request from " & From & " to send an SMS, but were unable to do so.")
                                    End If
                                Else
                                    MyMsgBox("NOTE - You received a request from " & From & " to send an SMS, but the number is invalid.")
                                End If
                            End If

                        Case "Email"
                            ' New: Send Email
                            ' get details
                            If MySQLQuickQuery("Select * FROM IntMsgItems WHERE IMID = " & IMID, DTi) Then
                                For j = 0 To DTi.Rows.Count - 1
                                    With DTi.Rows(j)
                                        Dim itemname As String = .Item("ItemName")
                                        Dim itemvalue As String = .Item("ItemValue")
                                        Select Case itemname
                                            Case "ClientID" : ClientID = GetInteger(itemvalue)
                                            Case "VehicleID" : VehicleID = GetInteger(itemvalue)
                                            Case "JobID" : JobID = GetInteger(itemvalue)
                                            Case "Email" : Email = itemvalue
                                            Case "Message" : Message = itemvalue
                                        End Select
                                    End With
                                Next
                            End If
                            CleanupDT(DTi)

                            ' An Email item value is passed as PrefEmail, so it takes the place of
                            ' the client's stored address; on success the email is recorded with
                            ' CreateGeneralNote.
                            If ValidID(ClientID) And Message <> "" Then
                                Dim ttl As String
                                ttl = "Message from " & Sitename
                                If CheckTaskEmail(ttl, Message, "Email", False, ClientID, 2, Email) Then
                                    CreateGeneralNote(ClientID, ttl, Message, False, "Email", "", Email)
                                Else
                                    MyMsgBox("NOTE - You received a request from " & From & " to send an email, but were unable to do so.")
                                End If
                            End If

                        Case "Close Job"
                            ' New 121114 - close job!
                            Dim p As Integer = InStrRev(subj, " ")
                            ' The job ID follows the last space: for "Close Job 4521" the last
                            ' space is at position 10, and Right(subj, 14 - 10) gives "4521".
                            If p <> 0 Then
                                JobID = GetInteger(Right(subj, Len(subj) - p))
                                If ValidID(JobID) Then
                                    ' Closing sets SpecialFlag to 1, records the change and
                                    ' refreshes each open diary; the message stays for
                                    ' ShowRequests.
                                    MySQLExecute("UPDATE Jobs SET SpecialFlag = 1 WHERE JobID = " & JobID)
                                    RecordChange(MessageCode.M_JobChanged, JobID, 0)
                                    For Each DF In Application.OpenForms.OfType(Of DiaryForm).ToList()
                                        DF.DiaryRefresh()
                                    Next
                                End If
                            End If
                            newmsg = True
                            handled = True

                        Case "Remove Bu"
                            newmsg = True
                            handled = True

                        Case "Order" ' was "Order a running repair test"
                            newmsg = True
                            handled = True

                    End Select
                End If
                If Not handled Then
                    ' Request rejected
                    DeleteInternalMessage(IMID)
                End If
            End With
        End If
        CleanupDT(DT)

        ' ShowRequests runs only when the message taken was one kept in the table.
        If newmsg Then
            ShowRequests()
        End If
    End Sub

    ''' <summary>
    ''' Asks each open diary to refresh its date and time display; ToList copies the open-form list
    ''' before iterating.
    ''' </summary>
    Public Sub ShowDiaryDateTime()
        Dim DF As DiaryForm

        For Each DF In Application.OpenForms.OfType(Of DiaryForm).ToList()
            DF.ShowDateTime()
        Next
    End Sub

    ''' <summary>
    ''' Shows ClockCheckForm once the ClockCheckTime from the ini file has passed today, if LCC is
    ''' earlier than that time and someone is still clocked on. Because LCC must be before today's
    ''' check time, a caller passing the time of its previous check sees the form at most once after
    ''' the time passes. A missing or non-positive time disables the check.
    ''' </summary>
    Public Sub DoClockCheck(LCC As DateTime)
        Dim s As String
        Dim x As DateTime
        Dim e As String

        ' Only show Clock Check form if someone's still clocked on...

        s = GetIniVal("General", "ClockCheckTime")
        Dim gc As Integer = GetMyTimeFromString(s)
        If gc <= 0 Then Exit Sub

        ' Today's date in dd/MMM/yy form is joined with two spaces to the configured time string,
        ' and IsDate must accept the result before it is used.
        e = Now.ToString("dd/MMM/yy") & "  " & s
        If IsDate(e) Then
            x = e
            ' Example: check time 17:30, LCC 17:25 and now 17:31 shows the form; with LCC 17:31 on
            ' the next call it does not.
            If LCC < x And Now() >= x Then
                ' The query only tests whether any clock row for an existing employee has no
                ' ClockOff; the left join to NCs, matching negative JobIDs by their absolute
                ' value, does not remove rows.
                If MySQLCheckQuery("Select True FROM (Clocks INNER JOIN Employees ON Clocks.EmployeeID = Employees.EmployeeID ) LEFT JOIN NCs ON Clocks.JobID < 0 AND -Clocks.JobID = NCs.NCID WHERE ClockOff IS NULL LIMIT 1") Then
                    GoToUniqueForm(GetType(ClockCheckForm), True)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks other sites in RemoteGroups whether they hold PartNumber and shows the answers in an
    ''' EnquiryForm grid, whose columns are used as 0 the sent message ID, 1 site ID, 2 site name, 3
    ''' Online, Offline or ?, and 4 the answer. As an Async Sub it returns to its caller at the
    ''' first Await and resumes after each wait.
    ''' </summary>
    Public Async Sub DoEnquiry(PartNumber As String)
        ' Only one enquiry runs at a time; a second call brings the existing form forward instead.
        If Application.OpenForms.OfType(Of EnquiryForm).Any() Then
            Application.OpenForms.OfType(Of EnquiryForm).FirstOrDefault().Activate()
            MyMsgBox("Enquiry already in progress.")
            Exit Sub
        End If
        Dim orgid As Integer, res As String, lines() As String, state As Integer, j As Integer
        Dim ef As EnquiryForm
        Dim sdis As Integer
        Dim i As Integer
        Dim done2 As Boolean
        orgid = GetOrgID()
        WaitOn()
        ef = New EnquiryForm
        ef.PrepMe()
        ef.PartNumber.Text = PartNumber
        ef.OKBut.Enabled = False
        ef.StatusLabel.Text = "Enquiring..."
        MyShowForm(ef)
        ' The online-check reply lists sites as site ID; name; status number between START and
        ' FINISH.
        res = MyGetURL("https://www.vendor.example/client/online_check.asp?OrgID=" & orgid & "&SiteID=" & SiteID)
        state = 0
        sdis = 0
        lines = Split(res, vbCrLf)
        If IsArray(lines) Then
            If lines(LBound(lines)) = "START" And
                lines(UBound(lines)) = "FINISH" Then
                For j = LBound(lines) + 1 To UBound(lines) - 1
                    Dim args() As String
                    Dim site2 As Integer
                    Dim name2 As String
                    Dim s As Integer
                    site2 = 0
                    name2 = ""
                    s = 0
                    args = Split(lines(j), ";")
                    If IsArray(args) Then
                        If UBound(args) >= 2 Then
                            site2 = GetInteger(args(0))
                            name2 = args(1)
                            s = GetInteger(args(2))
                            If ValidID(site2) Then
                                done2 = False
                                ' Sites outside RemoteGroups, and group sites with no grid row
                                ' matching column 1, are ignored.
                                For Each RG2 In RemoteGroups
                                    If GetInteger(RG2) = site2 Then
                                        done2 = True
                                        Exit For
                                    End If
                                Next
                                If done2 Then
                                    For i = 0 To ef.EnquiryGrid.Rows.Count - 1
                                        If GetInteger(ef.EnquiryGrid.CellValues(i, 1)) = site2 Then
                                            ef.EnquiryGrid.CellValues(i, 2) = name2
                                            ef.EnquiryGrid.CellValues(i, 4) = ""
                                            ' Online sites are sent a Parts Inquiry message whose
                                            ' body is the part number; CheckRemoteEnquiries on
                                            ' their side answers it.
                                            If s <= 100 Then 'Quick hack: 100..254 = Offline
                                                ef.EnquiryGrid.CellValues(i, 3) = "Online"
                                                res = MyGetURL("https://www.vendor.example/client/msg_send.asp?OrgID=" & orgid & "&FromSiteID=" & SiteID & "&ToSiteID=" & site2 &
                                                                "&Subject=" & System.Web.HttpUtility.UrlEncode("Parts Inquiry") &
                                                                "&Body=" & System.Web.HttpUtility.UrlEncode(PartNumber))
                                                Dim emid As Integer = 0
                                                ' A send reply of Ok followed by a number gives the
                                                ' message ID: "Ok1234" yields 1234, stored in column
                                                ' 0 and counted in sdis; any other reply leaves the
                                                ' row without a pending answer.
                                                If Left(res, 2) = "Ok" Then emid = GetInteger(Right(res, Len(res) - 2))
                                                If ValidID(emid) Then
                                                    sdis = sdis + 1
                                                    ef.EnquiryGrid.CellValues(i, 0) = emid
                                                    ef.EnquiryGrid.CellValues(i, 4) = "..."
                                                End If
                                            Else
                                                ef.EnquiryGrid.CellValues(i, 3) = "Offline"
                                            End If
                                        End If
                                    Next i
                                End If
                            End If
                        End If
                    End If
                Next j
            End If
        End If
        ' Rows that no site reported on are marked ?.
        Dim row As Integer
        For row = 0 To ef.EnquiryGrid.Rows.Count - 1
            If ef.EnquiryGrid.CellValues(row, 3) = "" Then ef.EnquiryGrid.CellValues(row, 3) = "?"
        Next row
        WaitOff()
        ' sdis counts enquiries still awaiting a reply; when none were sent there is nothing to
        ' wait for.
        If sdis = 0 Then
            ef.Tag = "" ' stops the wait loop
            ef.StatusLabel.Text = "No sites online."
        Else
            ef.Tag = "..." ' starts the wait loop
            ef.StatusLabel.Text = "Waiting for responses..."
        End If
        ef.OKBut.Enabled = True

        Dim WaitTime As Integer = 0
        If sdis > 0 Then
            WaitOn()
            ' Up to ten polls three seconds apart, about thirty seconds in all; the loop also ends
            ' when the form's Tag becomes Cancel or every reply has arrived.
            While Not ef.Tag = "Cancel" And sdis > 0 And WaitTime < 10
                Await OpModule.WaitAndCheckForCancel(3)
                WaitTime += 1
                res = MyGetURL("https://www.vendor.example/client/msg_check.asp?OrgID=" & orgid & "&SiteID=" & SiteID)
                lines = Split(res, vbCrLf)
                If IsArray(lines) Then
                    If lines(LBound(lines)) = "START" And
                        lines(UBound(lines)) = "FINISH" Then
                        For j = LBound(lines) + 1 To UBound(lines) - 1
                            Dim args() As String
                            Dim mid As Integer
                            Dim frid As Integer
                            Dim rtid As Integer
                            Dim subject As String
                            Dim body As String
                            Dim r As Integer
                            mid = 0
                            frid = 0
                            rtid = 0
                            subject = ""
                            body = ""
                            args = Split(lines(j), ";")
                            ' Reply lines need at least five fields: a message ID, a field matched
                            ' against column 0, a third field, the subject and the body.
                            If IsArray(args) And UBound(args) >= 4 Then
                                mid = GetInteger(args(0))
                                frid = GetInteger(args(1))
                                rtid = GetInteger(args(2))
                                subject = args(3)
                                body = args(4)
                                If subject = "Parts Inquiry Reply" Then
                                    For r = 0 To ef.EnquiryGrid.Rows.Count - 1
                                        ' The matching row has column 0 cleared so it cannot be
                                        ' counted twice, receives the body (the quantity
                                        ' CheckRemoteEnquiries sent) in column 4, and the message
                                        ' is acknowledged to the service.
                                        If ef.EnquiryGrid.CellValues(r, 0) = frid Then
                                            ef.EnquiryGrid.CellValues(r, 0) = 0
                                            sdis = sdis - 1
                                            ef.EnquiryGrid.CellValues(r, 4) = body
                                            res = MyGetURL("https://www.vendor.example/client/msg_got.asp?MsgID=" & mid)
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                        Next j
                    End If
                End If
            End While
            WaitOff()
            ' Cancelling closes and disposes the form via bye; completion and timeout leave it
            ' open showing the status.
            If sdis = 0 Then
                ef.StatusLabel.Text = "Enquiry complete."
            Else
                If ef.Tag = "Cancel" Then
                    ef.StatusLabel.Text = "Enquiry cancelled."
                    GoTo bye
                ElseIf WaitTime >= 10 Then
                    ef.StatusLabel.Text = "Enquiry timed out."
                End If
            End If
        End If

        ' Tag is cleared on every path that keeps the form open.
        ef.Tag = ""

        Exit Sub

bye:
        ef.Close()
        ef.Dispose()
    End Sub

    ' ----------------------------

End Module
