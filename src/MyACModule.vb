' Keeps the message templates loaded from myac_templates, fills their <!--Name--> placeholders
' from client, vehicle and service records, and decides when an automatic message goes to a
' client's linked person record. Event handlers (MyAC_CheckBooking, MyAC_CheckJob, MyAC_CheckRSA,
' MyAC_JobClosed) and the periodic CheckMyAC all pass through MyAC_CreateComm, which merges the
' body, then through MyAC_SendSingleMessage, which writes the myac_comms and myac_commitems rows
' and calls MyAC_Notify. MyAC_GetSettings must run first, since the enabled flags, titles, bodies,
' day counts and URLs are read only from the in-memory template list. The two merge menus share
' the click handlers and CurrentMergeBox, so SetMergeBox has to be called before a menu is shown.
Imports Automation.Glob
Imports System.Web
Imports System.Net.Mail

Module MyACModule

	''' <summary>
	''' Empty until MyAC_GetSettings fills it; while empty every getter below returns its default
	''' (False, "" or 0), so every send path treats every type as disabled.
	''' </summary>
	Private MyAC_Template As New List(Of MyACTemplateType)
	''' <summary>
	''' Numerically equal to MCT_RegoCheckDue; CheckMyAC_ uses it as the fourth date-based type,
	''' where the Select cases match it as MCT_RegoCheckDue.
	''' </summary>
	Public Const MaxMyAC = 12
	Public MyACMergeContextMenu As New ContextMenuStrip
	Public EEMergeContextMenu As New ContextMenuStrip
	''' <summary>
	''' Target of InsertMergeField; set by SetMergeBox and reset to Nothing whenever either merge
	''' menu closes.
	''' </summary>
	Public CurrentMergeBox As TextBox = Nothing

	''' <summary>
	''' These numbers are stored in the commtype columns of myac_templates and myac_comms and are
	''' mapped to display names by MyAC_GetCommType, so stored rows and that Select must stay in
	''' step with them.
	''' </summary>
	Public Enum MyAC_CommType
		MCT_Message = 1
		MCT_Estimate = 2
		MCT_Promotion = 3
		MCT_Invoice = 4
		MCT_ServiceReminder = 5
		MCT_BookingConfirmation = 6
		MCT_BookingReminder = 7
		MCT_WorkCommenced = 8
		MCT_WorkCompleted = 9
		MCT_RSAIssued = 10
		MCT_RSAExpired = 11
		MCT_RegoCheckDue = 12
		MCT_AppRegistration = 20
		MCT_AppQuery = 21
		MCT_AppBookingRequest = 22
		MCT_AppRSACalled = 23
		' The merge types of a plain SMS and of a booking SMS.
		MyAC_Standard = MCT_Message
		MyAC_Booking = MCT_BookingConfirmation
	End Enum
	''' <summary>
	''' One template row per communication type; Days is the look-ahead or on-switch used by
	''' CheckMyAC_ and MyAC_CheckJob.
	''' </summary>
	Public Class MyACTemplateType
		Public CommType As MyAC_CommType
		Public Active As Boolean
		Public Title As String
		Public Body As String
		Public Days As Integer
		Public URL As String
		Public URLTitle As String
	End Class

	''' <summary>
	''' Exits before Clear when HaveModule4 is false, so an earlier list stays in place; a failed
	''' query leaves the list empty. Only an active value of exactly 1 counts as enabled. If two
	''' rows share a commtype, the getters return the first one's values, but MyAC_IsActive is true
	''' if either is active.
	''' </summary>
	Public Sub MyAC_GetSettings()
		Dim DT As DataTable = Nothing

		If Not HaveModule4 Then Exit Sub
		MyAC_Template.Clear()
		If MySQLQuickQuery("Select * from myac_templates", DT, False) Then
			For I = 0 To DT.Rows.Count - 1
				Dim DR As DataRow = DT.Rows(I)
				Dim MMT As New MyACTemplateType
				MMT.CommType = DR.Item("commtype")
				MMT.Active = If(DR.Item("active") = 1, True, False)
				MMT.Title = DR.Item("title")
				MMT.Body = DR.Item("body")
				MMT.Days = DR.Item("days")
				MMT.URL = DR.Item("url")
				MMT.URLTitle = DR.Item("urltitle")
				MyAC_Template.Add(MMT)
			Next
		End If
		CleanupDT(DT)
	End Sub
	''' <summary>
	''' The handler passes the clicked item's text to InsertMergeField, so each caption here must
	''' match a Case there exactly. Call this once: a second call would add duplicate items and
	''' attach the handlers again, so each click would insert twice.
	''' </summary>
	Public Sub CreateMyACMergeMenu()
		MyACMergeContextMenu.Items.Add(New ToolStripMenuItem("Site name"))
		MyACMergeContextMenu.Items.Add(New ToolStripMenuItem("Site phone"))
		MyACMergeContextMenu.Items.Add(New ToolStripMenuItem("Client name"))
		MyACMergeContextMenu.Items.Add(New ToolStripMenuItem("Client first name"))
		MyACMergeContextMenu.Items.Add(New ToolStripMenuItem("Client contact"))
		MyACMergeContextMenu.Items.Add(New ToolStripMenuItem("Client salutation"))
		MyACMergeContextMenu.Items.Add(New ToolStripMenuItem("Vehicle make"))
		MyACMergeContextMenu.Items.Add(New ToolStripMenuItem("Vehicle model"))
		MyACMergeContextMenu.Items.Add(New ToolStripMenuItem("Vehicle registration"))
		MyACMergeContextMenu.Items.Add(New ToolStripMenuItem("Service due"))
		MyACMergeContextMenu.Items.Add(New ToolStripMenuItem("Service date"))
		MyACMergeContextMenu.Items.Add(New ToolStripMenuItem("Client home phone"))
		MyACMergeContextMenu.Items.Add(New ToolStripMenuItem("Client work phone"))
		MyACMergeContextMenu.Items.Add(New ToolStripMenuItem("Client mobile"))
		AddHandler MyACMergeContextMenu.ItemClicked, AddressOf MyMergeContextMenu_ItemClicked
		AddHandler MyACMergeContextMenu.Closing, AddressOf MyMergeContextMenu_Closing
	End Sub

	''' <summary>
	''' Adds address, suburb, state, postcode and Booking URL on top of the plain menu.
	''' MyAC_MergeFields has no replacement for these, so in a body sent through MyAC_CreateComm
	''' they would stay as &lt;!-- text and the send would be refused.
	''' </summary>
	Public Sub CreateEEMergeMenu()
		EEMergeContextMenu.Items.Add(New ToolStripMenuItem("Site name"))
		EEMergeContextMenu.Items.Add(New ToolStripMenuItem("Site phone"))
		EEMergeContextMenu.Items.Add(New ToolStripMenuItem("Site address"))
		EEMergeContextMenu.Items.Add(New ToolStripMenuItem("Site suburb"))
		EEMergeContextMenu.Items.Add(New ToolStripMenuItem("Site state"))
		EEMergeContextMenu.Items.Add(New ToolStripMenuItem("Site postcode"))
		EEMergeContextMenu.Items.Add(New ToolStripMenuItem("Client name"))
		EEMergeContextMenu.Items.Add(New ToolStripMenuItem("Client first name"))
		EEMergeContextMenu.Items.Add(New ToolStripMenuItem("Client contact"))
		EEMergeContextMenu.Items.Add(New ToolStripMenuItem("Client salutation"))
		EEMergeContextMenu.Items.Add(New ToolStripMenuItem("Client address"))
		EEMergeContextMenu.Items.Add(New ToolStripMenuItem("Client suburb"))
		EEMergeContextMenu.Items.Add(New ToolStripMenuItem("Client state"))
		EEMergeContextMenu.Items.Add(New ToolStripMenuItem("Client postcode"))
		EEMergeContextMenu.Items.Add(New ToolStripMenuItem("Vehicle make"))
		EEMergeContextMenu.Items.Add(New ToolStripMenuItem("Vehicle model"))
		EEMergeContextMenu.Items.Add(New ToolStripMenuItem("Vehicle registration"))
		EEMergeContextMenu.Items.Add(New ToolStripMenuItem("Service due"))
		EEMergeContextMenu.Items.Add(New ToolStripMenuItem("Service date"))
		EEMergeContextMenu.Items.Add(New ToolStripMenuItem("Client home phone"))
		EEMergeContextMenu.Items.Add(New ToolStripMenuItem("Client work phone"))
		EEMergeContextMenu.Items.Add(New ToolStripMenuItem("Client mobile"))
		EEMergeContextMenu.Items.Add(New ToolStripMenuItem("Booking URL"))
		AddHandler EEMergeContextMenu.ItemClicked, AddressOf MyMergeContextMenu_ItemClicked
		AddHandler EEMergeContextMenu.Closing, AddressOf MyMergeContextMenu_Closing
	End Sub

	''' <summary>
	''' Must be called before the menu opens, because the Closing handler clears the box each time.
	''' </summary>
	Public Sub SetMergeBox(TB As TextBox)
		CurrentMergeBox = TB
	End Sub

	''' <summary>
	''' ItemClicked is raised before the strip closes, so the box is still set when the click is
	''' handled and is cleared only afterwards.
	''' </summary>
	Private Sub MyMergeContextMenu_Closing(sender As Object, e As System.EventArgs)
		CurrentMergeBox = Nothing
	End Sub

	Private Sub MyMergeContextMenu_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs)
		' Items that are not menu items, such as separators, are ignored.
		If Not TypeOf e.ClickedItem Is ToolStripMenuItem Then Exit Sub
		InsertMergeField(CType(e.ClickedItem, ToolStripMenuItem).Text, CurrentMergeBox)
	End Sub

	''' <summary>
	''' Uses the offset in effect at the current UTC instant, so daylight saving is included; a zone
	''' at UTC+10 gives 10.0.
	''' </summary>
	Public Function GetTimeZoneHourDiff() As Double

		Dim tz_local = TimeZoneInfo.Local
		Dim tz_utcoff = tz_local.GetUtcOffset(DateTime.UtcNow)
		Return tz_utcoff.TotalHours

	End Function

	''' <summary>
	''' Non-date input returns "". The string is parsed with the current culture, shifted by tzd
	''' hours and formatted day first. For example, 1 Feb 2024 14:00 with tzd 10 becomes 2 Feb
	''' 00:00, shown as "02/02/24 12:00AM".
	''' </summary>
	Public Function AdjustDate(CD As String, tzd As Double) As String
		If Not IsDate(CD) Then Return ""
		Dim DD As Date = CD
		DD = DateAdd("h", tzd, DD)
		Return DD.ToString("dd/MM/yy h:mmtt")

	End Function
	''' <summary>
	''' Any "&lt;!--" counts, including names this module never replaces; InStr returns a position
	''' and any non-zero position becomes True.
	''' </summary>
	Public Function HaveMergeFields(Msg As String) As Boolean
		If InStr(1, Msg, "<!--", CompareMethod.Text) Then Return True
		Return False
	End Function
	''' <summary>
	''' Each group is queried only when the body still contains its prefix. An invalid id or a
	''' failed query leaves that group's placeholders untouched, and MyAC_CreateComm relies on that
	''' to refuse the send. Matching is case-insensitive throughout. srid is used only for service
	''' reminders; MergeServiceDue and MergeServiceDate are used only for the other types.
	''' </summary>
	Public Function MyAC_MergeFields(CommType As MyAC_CommType, TheBody As String, ClientID As Integer, JobID As Integer, VehicleID As Integer, srid As Integer, Optional ByVal MergeServiceDue As String = "", Optional ByVal MergeServiceDate As String = "") As String
		Dim Replacement, MyBody As String

		Dim DT As DataTable = Nothing
		Dim DR As DataRow

		MyBody = TheBody
		' A body with no placeholders is returned unchanged, with no queries run.
		If InStr(1, MyBody, "<!--", CompareMethod.Text) = 0 Then Return MyBody
		''site
		MyBody = Replace(MyBody, "<!--SiteName-->", Sitename, , , CompareMethod.Text)
		MyBody = Replace(MyBody, "<!--SitePhone-->", SitePhone, , , CompareMethod.Text)

		''client
		If InStr(1, MyBody, "<!--Client", CompareMethod.Text) > 0 OrElse InStr(1, MyBody, "<!--HomePhone-->", CompareMethod.Text) > 0 OrElse InStr(1, MyBody, "<!--WorkPhone-->", CompareMethod.Text) > 0 OrElse InStr(1, MyBody, "<!--Mobile-->", CompareMethod.Text) > 0 Then
			If ValidID(ClientID) Then
				If MySQLQuickQuery("SELECT ClientCompany,FirstName,CompanyContact,LetterSalutation,Gender,HomePhone,WorkPhone,Mobile FROM Clients WHERE ClientID = " & ClientID, DT, False) Then
					DR = DT.Rows(0)
					Replacement = DR.Item("ClientCompany")
					' With FirstName "Jane" and ClientCompany "Smith" this gives "Jane Smith";
					' with no first name it gives "Smith" alone.
					If DR.Item("FirstName") <> "" Then
						Replacement = DR.Item("FirstName") & " " & Replacement
					End If
					MyBody = Replace(MyBody, "<!--ClientName-->", Replacement, , , CompareMethod.Text)

					Replacement = DR.Item("FirstName")
					' With no first name the company is used, prefixed by the Gender value and a
					' space when that is set.
					If DR.Item("FirstName") = "" Then
						''no first name, use Company
						Replacement = DR.Item("ClientCompany")
						If DR.Item("Gender") <> "" Then
							Replacement = DR.Item("Gender") & " " & Replacement
						End If
					End If
					MyBody = Replace(MyBody, "<!--ClientFirstName-->", Replacement, , , CompareMethod.Text)

					Replacement = DR.Item("CompanyContact")
					' Contact and salutation fall back to "Valued Client" so these placeholders
					' never merge to an empty string.
					If Replacement = "" Then Replacement = "Valued Client"
					MyBody = Replace(MyBody, "<!--ClientContact-->", Replacement, , , CompareMethod.Text)

					Replacement = DR.Item("LetterSalutation")
					If Replacement = "" Then Replacement = "Valued Client"
					MyBody = Replace(MyBody, "<!--ClientSalutation-->", Replacement, , , CompareMethod.Text)

					Replacement = DR.Item("HomePhone")
					MyBody = Replace(MyBody, "<!--HomePhone-->", Replacement, , , CompareMethod.Text)

					Replacement = DR.Item("WorkPhone")
					MyBody = Replace(MyBody, "<!--WorkPhone-->", Replacement, , , CompareMethod.Text)

					Replacement = DR.Item("Mobile")
					MyBody = Replace(MyBody, "<!--Mobile-->", Replacement, , , CompareMethod.Text)

				End If
				CleanupDT(DT)
			End If
		End If

		''vehicle
		If InStr(1, MyBody, "<!--Vehicle", CompareMethod.Text) Then
			If ValidID(VehicleID) Then
				If MySQLQuickQuery("Select Make,Model,Registration,NextServiceType,NextServiceDate,RSANumber,RSAToDate FROM Vehicles WHERE VehicleID = " & VehicleID, DT, False) Then
					DR = DT.Rows(0)
					MyBody = Replace(MyBody, "<!--VehicleMake-->", DR.Item("Make"), , , CompareMethod.Text)
					MyBody = Replace(MyBody, "<!--VehicleModel-->", DR.Item("Model"), , , CompareMethod.Text)
					MyBody = Replace(MyBody, "<!--VehicleRegistration-->", DR.Item("Registration"), , , CompareMethod.Text)
					MyBody = Replace(MyBody, "<!--VehicleRSANumber-->", DR.Item("RSANumber"), , , CompareMethod.Text)
					MyBody = Replace(MyBody, "<!--VehicleRSAExpiry-->", GetDateStringFromMyDate(DR.Item("RSAToDate")), , , CompareMethod.Text)
				End If
				CleanupDT(DT)
			End If
		End If

		''service
		If InStr(1, MyBody, "<!--Service", CompareMethod.Text) Then
			Select Case CommType
				Case MyAC_CommType.MCT_ServiceReminder
					If Not ValidID(srid) Then Return MyBody
					' Joins the reminder to its service so <!--ServiceDue--> gets the service name
					' and <!--ServiceDate--> gets the reminder's date.
					If Not MySQLQuickQuery("Select Service,DateOn FROM Services INNER JOIN ServiceReminders ON Services.ServiceID = ServiceReminders.ServiceID WHERE ServiceReminderID = " & srid, DT, False) Then Return MyBody
					DR = DT.Rows(0)
					MyBody = Replace(MyBody, "<!--ServiceDue-->", DR.Item("Service"), , , CompareMethod.Text)
					MyBody = Replace(MyBody, "<!--ServiceDate-->", GetDateStringFromMyDate(DR.Item("DateOn")), , , CompareMethod.Text)

				Case MyAC_CommType.MCT_RegoCheckDue
					If Not ValidID(VehicleID) Then Return MyBody
					If Not MySQLQuickQuery("Select RegoCheckDate FROM Vehicles WHERE VehicleID = " & VehicleID, DT, False) Then Return MyBody
					DR = DT.Rows(0)
					' Rego and RSA messages use fixed text for the due item and the matching
					' vehicle date.
					MyBody = Replace(MyBody, "<!--ServiceDue-->", "Rego check", , , CompareMethod.Text)
					MyBody = Replace(MyBody, "<!--ServiceDate-->", GetDateStringFromMyDate(DR.Item("RegoCheckDate")), , , CompareMethod.Text)

				Case MyAC_CommType.MCT_RSAExpired
					If Not ValidID(VehicleID) Then Return MyBody
					If Not MySQLQuickQuery("Select RSAToDate FROM Vehicles WHERE VehicleID = " & VehicleID, DT, False) Then Return MyBody
					DR = DT.Rows(0)
					MyBody = Replace(MyBody, "<!--ServiceDue-->", "RSA expiry", , , CompareMethod.Text)
					MyBody = Replace(MyBody, "<!--ServiceDate-->", GetDateStringFromMyDate(DR.Item("RSAToDate")), , , CompareMethod.Text)

				Case Else
					' The caller's values are used only when both are non-empty; passing only one
					' falls through to the job or vehicle lookup.
					If MergeServiceDue <> "" And MergeServiceDate <> "" Then
						MyBody = Replace(MyBody, "<!--ServiceDue-->", MergeServiceDue, , , CompareMethod.Text)
						MyBody = Replace(MyBody, "<!--ServiceDate-->", MergeServiceDate, , , CompareMethod.Text)
					Else
						' The job's main labour line (Main = 1, PartID = 0) supplies the service,
						' and the first row wins if several match. Booking confirmation and
						' reminder also append the start time, giving for example the date
						' followed by a space and the time.
						If ValidID(JobID) Then
							''we get the first in the list
							If MySQLQuickQuery("Select Service,StartDate,StartTime FROM (Services INNER JOIN JobItems ON Services.ServiceID = JobItems.ServiceID) INNER JOIN Jobs ON Jobs.JobID = JobItems.JobID WHERE Jobs.JobID = " & JobID & " AND Main = 1 AND PartID = 0", DT, False) Then
								DR = DT.Rows(0)
								MyBody = Replace(MyBody, "<!--ServiceDue-->", DR.Item("Service"), , , CompareMethod.Text)
								Dim DateAndTime = GetDateStringFromMyDate(DR.Item("StartDate"))
								If CommType = MyAC_CommType.MCT_BookingConfirmation Or CommType = MyAC_CommType.MCT_BookingReminder Then
									DateAndTime &= " " & GetTimeStringFromMyTime(DR.Item("StartTime"))
								End If
								MyBody = Replace(MyBody, "<!--ServiceDate-->", DateAndTime, , , CompareMethod.Text)
							End If
						Else
							' With no valid job, the vehicle's next service type and date are used
							' instead.
							If ValidID(VehicleID) Then
								If MySQLQuickQuery("Select NextServiceDate,NextServiceType FROM Vehicles WHERE VehicleID = " & VehicleID, DT, False) Then
									DR = DT.Rows(0)
									MyBody = Replace(MyBody, "<!--ServiceDue-->", DR.Item("NextServiceType"), , , CompareMethod.Text)
									MyBody = Replace(MyBody, "<!--ServiceDate-->", GetDateStringFromMyDate(DR.Item("NextServiceDate")), , , CompareMethod.Text)
								End If
							End If
						End If
					End If
			End Select
		End If

		Return MyBody

	End Function

	''' <summary>
	''' Display names for error and status text. 0 is not an enum value but still has a name; any
	''' number outside the list gives "Unknown".
	''' </summary>
	Public Function MyAC_GetCommType(ct As Integer) As String
		Select Case ct
			Case 0 : Return "User defined template"
			Case 1 : Return "Message"
			Case 2 : Return "Estimate"
			Case 3 : Return "Promotion"
			Case 4 : Return "Invoice"
			Case 5 : Return "Service reminder"
			Case 6 : Return "Booking confirmation"
			Case 7 : Return "Booking reminder"
			Case 8 : Return "Work commenced"
			Case 9 : Return "Work completed"
			Case 10 : Return "RSA issued"
			Case 11 : Return "RSA expired"
			Case 12 : Return "Rego check due"
			Case 20 : Return "Registration"
			Case 21 : Return "Message (from)"
			Case 22 : Return "Booking request"
			Case 23 : Return "RSA call made"
			Case Else : Return "Unknown"
		End Select
	End Function

	''' <summary>
	''' Replaces the current selection, or inserts at the caret, with the placeholder padded by
	''' spaces so it does not run into neighbouring words. Unknown captions and a Nothing box do
	''' nothing.
	''' </summary>
	Public Sub InsertMergeField(mf As String, TB As TextBox)
		If TB Is Nothing Then Exit Sub
		Select Case mf
			Case "Site name" : TB.SelectedText = " <!--SiteName--> "
			Case "Site address" : TB.SelectedText = " <!--SiteAddress--> "
			Case "Site suburb" : TB.SelectedText = " <!--SiteSuburb--> "
			Case "Site state" : TB.SelectedText = " <!--SiteState--> "
			Case "Site postcode" : TB.SelectedText = " <!--SitePostCode--> "
			Case "Site phone" : TB.SelectedText = " <!--SitePhone--> "
			Case "Client name" : TB.SelectedText = " <!--ClientName--> "
			Case "Client first name" : TB.SelectedText = " <!--ClientFirstName--> "
			Case "Client contact" : TB.SelectedText = " <!--ClientContact--> "
			Case "Client salutation" : TB.SelectedText = " <!--ClientSalutation--> "
			Case "Client address" : TB.SelectedText = " <!--ClientAddress--> "
			Case "Client suburb" : TB.SelectedText = " <!--ClientSuburb--> "
			Case "Client state" : TB.SelectedText = " <!--ClientState--> "
			Case "Client postcode" : TB.SelectedText = " <!--ClientPostCode--> "
			Case "Vehicle make" : TB.SelectedText = " <!--VehicleMake--> "
			Case "Vehicle model" : TB.SelectedText = " <!--VehicleModel--> "
			Case "Vehicle registration" : TB.SelectedText = " <!--VehicleRegistration--> "
			Case "Service due" : TB.SelectedText = " <!--ServiceDue--> "
			Case "Service date" : TB.SelectedText = " <!--ServiceDate--> "
			Case "Client home phone" : TB.SelectedText = " <!--HomePhone--> "
			Case "Client work phone" : TB.SelectedText = " <!--WorkPhone--> "
			Case "Client mobile" : TB.SelectedText = " <!--Mobile--> "
			Case "Booking URL" : TB.SelectedText = " <!--BookingURL-->"

		End Select
	End Sub

#Region "settings"
	''' <summary>
	''' True if any loaded row of this type is active; every send path checks this first.
	''' </summary>
	Public Function MyAC_IsActive(CommType As MyAC_CommType) As Boolean
		For Each MMT As MyACTemplateType In MyAC_Template
			If MMT.CommType = CommType And MMT.Active Then Return True
		Next
		Return False
	End Function

	''' <summary>
	''' Returns the first loaded row of the type, or "" when none is loaded.
	''' </summary>
	Public Function MyAC_GetTitle(CommType As MyAC_CommType) As String
		For Each MMT As MyACTemplateType In MyAC_Template
			If MMT.CommType = CommType Then Return MMT.Title
		Next
		Return ""
	End Function

	Public Function MyAC_GetBody(CommType As MyAC_CommType) As String
		For Each MMT As MyACTemplateType In MyAC_Template
			If MMT.CommType = CommType Then Return MMT.Body
		Next
		Return ""
	End Function

	''' <summary>
	''' 0 when no row is loaded; CheckMyAC_ and the automatic path of MyAC_CheckJob treat 0 as
	''' switched off.
	''' </summary>
	Public Function MyAC_GetDays(CommType As MyAC_CommType) As Integer
		For Each MMT As MyACTemplateType In MyAC_Template
			If MMT.CommType = CommType Then Return MMT.Days
		Next
		Return 0
	End Function

	Public Function MyAC_GetURL(CommType As MyAC_CommType) As String
		For Each MMT As MyACTemplateType In MyAC_Template
			If MMT.CommType = CommType Then Return MMT.URL
		Next
		Return ""
	End Function

	Public Function MyAC_GetURLTitle(CommType As MyAC_CommType) As String
		For Each MMT As MyACTemplateType In MyAC_Template
			If MMT.CommType = CommType Then Return MMT.URLTitle
		Next
		Return ""
	End Function
#End Region

	''' <summary>
	''' Returns 0 when the module is off or the client has no myac_persons row; with several rows,
	''' the first row is used.
	''' </summary>
	Public Function MyAC_GetPersonID(ClientID As Integer) As Integer
		If Not HaveModule4 Then Return 0
		Dim PID As Integer = 0
		Dim DT As DataTable = Nothing

		If MySQLQuickQuery("Select personid FROM myac_persons WHERE clientid = " & ClientID, DT, True) Then PID = DT.Rows(0).Item("personid")
		CleanupDT(DT)
		Return PID
	End Function

	''' <summary>
	''' The reverse of MyAC_GetPersonID, with 0 for a missing person.
	''' </summary>
	Public Function MyAC_GetClientID(PersonID As Integer) As Integer
		If Not HaveModule4 Then Return 0
		Dim CID As Integer = 0
		Dim DT As DataTable = Nothing

		If MySQLQuickQuery("Select clientid FROM myac_persons WHERE personid = " & PersonID, DT, True) Then CID = DT.Rows(0).Item("clientid")
		CleanupDT(DT)
		Return CID
	End Function

	''' <summary>
	''' Sends at most one booking confirmation per person and job: the guards run from cheapest to
	''' costliest, and an existing myac_comms row for the same toid, type and jobid stops the send.
	''' </summary>
	Public Sub MyAC_CheckBooking(ClientID As Integer, JobID As Integer, VehicleID As Integer, Rego As String, DateRange As String)

		If Not HaveModule4 Then Exit Sub
		If Not ValidID(ClientID) Or Not ValidID(JobID) Or Not ValidID(VehicleID) Then Exit Sub
		If Not MyAC_IsActive(MyAC_CommType.MCT_BookingConfirmation) Then Exit Sub
		Dim PID As Integer = MyAC_GetPersonID(ClientID)
		If Not ValidID(PID) Then Exit Sub
		If MySQLCheckQuery("Select * from myac_comms WHERE toid = " & PID & " AND commtype = " & MyAC_CommType.MCT_BookingConfirmation & " AND jobid = " & JobID, False) Then Exit Sub
		MyAC_CreateComm(MyAC_CommType.MCT_BookingConfirmation, ClientID, PID, 0, JobID, VehicleID, 0)

	End Sub

	''' <summary>
	''' When IsManual is true, each refusal shows a reason to the user; automatic calls exit
	''' silently. Only the automatic path also needs a non-zero Days for work commenced, so Days 0
	''' turns off automatic sending while manual sending still works.
	''' </summary>
	Public Sub MyAC_CheckJob(ClientID As Integer, JobID As Integer, JobType As String, VehicleID As Integer, Optional ByVal IsManual As Boolean = False)
		Dim PID As Integer

		If Not HaveModule4 Then Exit Sub
		If Not ValidID(ClientID) Or Not ValidID(JobID) Or Not ValidID(VehicleID) Then
			' In a single-line If, both statements after the colon belong to Then, so this Exit
			' Sub runs only for manual calls; the next line covers the automatic case.
			If IsManual Then MyMsgBox("Valid Client, Vehicle and Job required.", "Automation", False, "") : Exit Sub
			Exit Sub
		End If
		If JobType = "Estimate" Then
			If IsManual Then MyMsgBox("Does not apply to estimates.", "Automation", False, "") : Exit Sub
			Exit Sub
		End If
		If Not MyAC_IsActive(MyAC_CommType.MCT_WorkCommenced) Then
			If IsManual Then MyMsgBox("You have not enabled this MyAC communication type.", "Automation", False, "") : Exit Sub
			Exit Sub
		End If
		' Nested single-line Ifs: the Days test runs only when the call is not manual.
		If Not IsManual Then If MyAC_GetDays(MyAC_CommType.MCT_WorkCommenced) = 0 Then Exit Sub
		PID = MyAC_GetPersonID(ClientID)
		If Not ValidID(PID) Then
			If IsManual Then MyMsgBox("No MyAC person record found.", "Automation", False, "") : Exit Sub
			Exit Sub
		End If
		' Blocks a second work-commenced message for the same person and job.
		If MySQLCheckQuery("Select * from myac_comms WHERE toid = " & PID & " AND commtype = " & MyAC_CommType.MCT_WorkCommenced & " AND jobid = " & JobID, False) Then
			If IsManual Then MyMsgBox("The work commenced notitication for this job has already been sent.", "Automation", False, "") : Exit Sub
			Exit Sub
		End If

		' The success message is shown only for manual calls; a False result is already reported
		' by MyAC_CreateComm.
		If MyAC_CreateComm(MyAC_CommType.MCT_WorkCommenced, ClientID, PID, 0, JobID, VehicleID, 0) Then If IsManual Then MyMsgBox("Work commenced notification sent.", "Automation", False, "")

	End Sub

	''' <summary>
	''' The duplicate check is keyed on the vehicle, not the job, so one RSA-issued message per
	''' person and vehicle is sent. Override skips the check so the message is sent again.
	''' </summary>
	Public Sub MyAC_CheckRSA(ClientID As Integer, JobID As Integer, VehicleID As Integer, Optional ByVal Override As Boolean = False)
		Dim PID As Integer

		If Not HaveModule4 Then Exit Sub
		If Not ValidID(ClientID) Or Not ValidID(JobID) Or Not ValidID(VehicleID) Then Exit Sub
		If Not MyAC_IsActive(MyAC_CommType.MCT_RSAIssued) Then Exit Sub
		PID = MyAC_GetPersonID(ClientID)
		If Not ValidID(PID) Then Exit Sub
		If Not Override Then If MySQLCheckQuery("Select * from myac_comms WHERE toid = " & PID & " AND commtype = " & MyAC_CommType.MCT_RSAIssued & " AND vehicleid = " & VehicleID, False) Then Exit Sub
		MyAC_CreateComm(MyAC_CommType.MCT_RSAIssued, ClientID, PID, 0, JobID, VehicleID, 0)

	End Sub

	''' <summary>
	''' Like MyAC_CheckBooking, but for work completed: at most one per person and job.
	''' </summary>
	Public Sub MyAC_JobClosed(ClientID As Integer, JobID As Integer, VehicleID As Integer)
		Dim PID As Integer

		If Not HaveModule4 Then Exit Sub
		If Not ValidID(ClientID) Or Not ValidID(JobID) Or Not ValidID(VehicleID) Then Exit Sub
		If Not MyAC_IsActive(MyAC_CommType.MCT_WorkCompleted) Then Exit Sub
		PID = MyAC_GetPersonID(ClientID)
		If Not ValidID(PID) Then Exit Sub
		If MySQLCheckQuery("Select * from myac_comms WHERE toid = " & PID & " AND commtype = " & MyAC_CommType.MCT_WorkCompleted & " AND jobid = " & JobID, False) Then Exit Sub
		MyAC_CreateComm(MyAC_CommType.MCT_WorkCompleted, ClientID, PID, 0, JobID, VehicleID, 0)

	End Sub

	''' <summary>
	''' Only the workstation whose client name equals CommsNode runs the check, so several
	''' workstations do not send the same reminders; an empty CommsNode turns the check off
	''' everywhere. The Static flag makes a nested call return at once while a check is still
	''' running.
	''' </summary>
	Public Sub CheckMyAC(Optional ByVal BigCheck As Boolean = False)
		''the main goal here is to check for conditions where MyAC comms are usually/can be sent
		''the vast majority of messages are sent via our triggers
		''these are when we get the email (call in), the job is marked as completed etc.
		''we also want to check (look ahead) for a few other comms such as serv reminders
		''booking confirmations, etc as they are date based
		Static DoingMyAC As Boolean

		If Not HaveModule4 Then Exit Sub
		If ShuttingDown Or Not MySQLIsConnected() Then Exit Sub

		''checking sending comms; only the comms client
		If CommsNode <> "" Then
			If CommsNode = GetAutomationClientName() Then
				If Not DoingMyAC Then
					DoingMyAC = True
					CheckMyAC_(BigCheck)
					DoingMyAC = False
				End If
			End If
		End If

	End Sub

	''' <summary>
	''' Works in two modes. BigCheck scans for date-based reminders that fall due in each type's
	''' Days and sends those not yet sent. Otherwise it picks up the oldest unread booking request
	''' from the app and opens a RemoteBookingForm for it.
	''' </summary>
	Private Sub CheckMyAC_(Optional ByVal BigCheck As Boolean = False)
		Dim SQL, sCommType, Title, Body As String
		Dim CommID, CommType, FromID, StartOK, EndOK, JobID, VehicleID As Integer
		Dim CurrentCommID As Integer
		Dim CMC, CSID, CPID, ServiceID As Integer
		Dim RegoNumber, Service, DD, TT, EndDate, EndTime, WD As String
		Dim RemoteBID, RemoteCID As String
		Dim DT, DT2 As DataTable
		Dim DR, DR2 As DataRow
		Dim Days, DateNeeded, SendComm As Integer
		Dim ECT As List(Of MyACCheckType) = New List(Of MyACCheckType)
		Dim SF As StatusForm = Nothing
		Dim Before As Double

		Before = DateAndTime.Timer

		If BigCheck Then
			SF = CreateStatus("Checking MyAC communications...")

			SQL = ""
			DT = Nothing : DT2 = Nothing
			ECT.Clear()

			''the object here:
			''scan DB for all comms/alerts that fall due in the set number of days
			''for each, check people or vehicle in table that have not been issued a notification
			For I = 1 To 4
				Select Case I
					Case 1 : CMC = MyAC_CommType.MCT_ServiceReminder
					Case 2 : CMC = MyAC_CommType.MCT_BookingReminder
					Case 3 : CMC = MyAC_CommType.MCT_RSAExpired
					Case 4 : CMC = MaxMyAC
				End Select

				' An inactive type is forced to Days 0 and skipped even if it has a day count.
				Days = MyAC_GetDays(CMC)
				If Not MyAC_IsActive(CMC) Then Days = 0
				If Days > 0 Then
					' The match is exact, so a run only finds records dated exactly Days from
					' today. With Days 7 on 3 March, only records dated 10 March are found.
					DateNeeded = GetMyDateFromDate(DateAdd("d", Days, Date.Now))
					Select Case CMC
						Case MyAC_CommType.MCT_ServiceReminder : SQL = "Select ClientID,VehicleID,ServiceReminderID FROM ServiceReminders WHERE DateOn = " & DateNeeded
						Case MyAC_CommType.MCT_BookingReminder : SQL = "Select ClientID,VehicleID,JobID FROM Jobs WHERE JobType = 'Booking' AND StartDate = " & DateNeeded
						Case MyAC_CommType.MCT_RSAExpired : SQL = "Select ClientID,VehicleID FROM Vehicles WHERE RSAToDate = " & DateNeeded
						Case MyAC_CommType.MCT_RegoCheckDue : SQL = "Select ClientID,VehicleID FROM Vehicles WHERE RegoCheckDate = " & DateNeeded
					End Select
					If MySQLQuickQuery(SQL, DT, False) Then
						For J = 0 To DT.Rows.Count - 1
							DR = DT.Rows(J)
							' Records whose client has no person row are dropped here, so they are
							' never sent.
							CPID = MyAC_GetPersonID(DR.Item("ClientID"))
							If ValidID(CPID) Then
								Dim MMCT As MyACCheckType = New MyACCheckType
								MMCT.CommType = CMC
								Select Case CMC
									Case MyAC_CommType.MCT_ServiceReminder
										MMCT.ClientID = DR.Item("ClientID")
										MMCT.PersonID = CPID
										MMCT.VehicleID = DR.Item("VehicleID")
										MMCT.srid = DR.Item("servicereminderid")
									Case MyAC_CommType.MCT_BookingReminder
										MMCT.ClientID = DR.Item("ClientID")
										MMCT.PersonID = CPID
										MMCT.VehicleID = DR.Item("VehicleID")
										MMCT.JobID = DR.Item("jobid")
									Case MyAC_CommType.MCT_RSAExpired, MyAC_CommType.MCT_RegoCheckDue
										MMCT.ClientID = DR.Item("ClientID")
										MMCT.PersonID = CPID
										MMCT.VehicleID = DR.Item("VehicleID")
								End Select
								ECT.Add(MMCT)
							End If
						Next
					End If
					CleanupDT(DT)
					' ECT also holds the entries from earlier types, so only entries of the
					' current type are checked. Each type's duplicate key is the reminder id, the
					' job id or the vehicle id.
					For J = 0 To ECT.Count - 1
						If ECT(J).CommType = CMC Then
							Select Case CMC
								Case MyAC_CommType.MCT_ServiceReminder : SQL = "Select * from myac_comms WHERE toid = " & ECT(J).PersonID & " AND commtype = " & CMC & " AND srid = " & ECT(J).srid
								Case MyAC_CommType.MCT_BookingReminder : SQL = "Select * from myac_comms WHERE toid = " & ECT(J).PersonID & " AND commtype = " & CMC & " AND jobid = " & ECT(J).JobID
								Case MyAC_CommType.MCT_RSAExpired : SQL = "Select * from myac_comms WHERE toid = " & ECT(J).PersonID & " AND commtype = " & CMC & " AND vehicleid = " & ECT(J).VehicleID
								Case MyAC_CommType.MCT_RegoCheckDue : SQL = "Select * from myac_comms WHERE toid = " & ECT(J).PersonID & " AND commtype = " & CMC & " AND vehicleid = " & ECT(J).VehicleID
							End Select
							' Done = True here means a message already exists, so the send pass
							' skips it.
							ECT(J).Done = MySQLCheckQuery(SQL, False)
						End If
					Next
				End If
			Next

			If ECT.Count > 0 Then
				StatusUpdate(SF, "Sending MyAC communications...", False)
				For I = 0 To ECT.Count - 1
					' Done is overwritten with the send result; unsent entries simply stay False
					' for this run.
					If Not ECT(I).Done Then ECT(I).Done = MyAC_CreateComm(ECT(I).CommType, ECT(I).ClientID, ECT(I).PersonID, 0, ECT(I).JobID, ECT(I).VehicleID, ECT(I).srid)
					StatusProgressUpdate(SF, I, ECT.Count, "records", False)
				Next
			End If

			NoStatus(SF)

		Else
			''is booking form open?
			If Application.OpenForms.OfType(Of RemoteBookingForm).Any Then Exit Sub


			''a booking request has come in
			SQL = "Select SQL_NO_CACHE * FROM myac_comms WHERE `toid` = 0 AND `read` = 0 AND commtype = " & MyAC_CommType.MCT_AppBookingRequest &
						" ORDER BY commid ASC LIMIT 1"
			' Only unread requests addressed to toid 0 are taken, oldest commid first, one per
			' call. This routine never sets read; MyAC_CommReceived does, so until then the same
			' request is picked up again on later calls.
			If MySQLQuickQuery(SQL, DT, False) Then
				DR = DT.Rows(0)
				CommID = DR.Item("commid")
				CommType = DR.Item("commtype")
				FromID = DR.Item("fromid")

				If CommType = MyAC_CommType.MCT_AppBookingRequest Then
					CMC = 0 : CSID = 0 : CPID = 0 : ServiceID = 0
					DD = "" : TT = "" : RegoNumber = "" : Service = "" : Title = "" : Body = "" : RemoteBID = ""
					EndDate = "" : EndTime = "" : WD = ""
					' The request's details arrive as itemname/itemvalue rows; names not listed
					' below are ignored.
					SQL = "Select * FROM myac_commitems WHERE commid = " & CommID
					If MySQLQuickQuery(SQL, DT2, False) Then
						For J = 0 To DT2.Rows.Count - 1
							DR2 = DT2.Rows(J)
							Title = DR2.Item("itemname")
							Body = DR2.Item("itemvalue")
							Select Case Title
								Case "personid" : CPID = GetInteger(Body)
								Case "rego" : RegoNumber = Body
								Case "service" : Service = Body
								Case "startdate" : DD = Body
								Case "starttime" : TT = Body
								Case "enddate" : EndDate = Body
								Case "endtime" : EndTime = Body
							End Select
						Next
					End If
					CleanupDT(DT2)
					' Spaces are removed from both the requested rego and the stored registration,
					' so "ABC 123" and "ABC123" match.
					RegoNumber = SMSModule.RemoveSpaces(RegoNumber)
					' CMC is reused here to hold the client id, not a comm type.
					CMC = MyAC_GetClientID(CPID)
					If ValidID(CMC) Then
						SQL = "SELECT vehicleid FROM vehicles WHERE clientid = " & CMC & " AND replace(registration,' ','') LIKE " & CreateMySQLQueryString(RegoNumber)
						If MySQLQuickQuery(SQL, DT2, False) Then CSID = DT2.Rows(0).Item("vehicleid")
						CleanupDT(DT2)
					End If
					' The service is matched by name; ServiceID stays 0 when nothing matches, and
					' the form's service fields are then left blank.
					SQL = "SELECT serviceid FROM Services WHERE Service LIKE " & CreateMySQLQueryString(Service)
					If MySQLQuickQuery(SQL, DT2, False) Then ServiceID = DT2.Rows(0).Item("serviceid")
					CleanupDT(DT2)
					' The form opens only when the person maps to a client and the rego matches
					' one of that client's vehicles; otherwise nothing is shown.
					If ValidID(CPID) And ValidID(CSID) Then
						If CMC Then
							If Not Application.OpenForms.OfType(Of RemoteBookingForm).Any Then
								Dim BF As New RemoteBookingForm
								With BF
									.EEID.Text = ""
									' CommID is carried on the form so the request can be linked
									' back to its myac_comms row.
									.CommID.Text = CommID
									SQL = "Select * FROM Clients WHERE ClientID = " & CMC
									If MySQLQuickQuery(SQL, DT2, False) Then
										DR = DT2.Rows(0)
										.MyAC_ClientID.Text = CMC
										.ClientCompany.Text = DR.Item("ClientCompany")
										If DR.Item("Private") Then .IsPrivate.Checked = True
										If DR.Item("Business") Then .IsBusiness.Checked = True
										.Gender.Text = DR.Item("Gender")
										.FirstName.Text = DR.Item("FirstName")
										.WorkPhone.Text = DR.Item("WorkPhone")
										.HomePhone.Text = DR.Item("HomePhone")
										.Mobile.Text = DR.Item("Mobile")
										.Address.Text = DR.Item("Address")
										.Suburb.Text = DR.Item("Suburb")
										.State.Text = DR.Item("State")
										.PostCode.Text = DR.Item("PostCode")
									End If
									CleanupDT(DT2)
									SQL = "Select * FROM Vehicles WHERE VehicleID = " & CSID
									If MySQLQuickQuery(SQL, DT2, False) Then
										DR = DT2.Rows(0)
										.MyAC_VehicleID.Text = CSID
										.Registration.Text = DR.Item("Registration")
										.Make.Text = DR.Item("Make")
										.Model.Text = DR.Item("Model")
										.Year.Text = DR.Item("Year")
										.Type.Text = DR.Item("Type")
									End If
									CleanupDT(DT2)
									SQL = "Select * FROM Services WHERE ServiceID = " & ServiceID
									If MySQLQuickQuery(SQL, DT2, False) Then
										.MyAC_ServiceID.Text = ServiceID
										.Service.Text = DT2.Rows(0).Item("Service")
									End If
									CleanupDT(DT2)
									.StartDate.Text = DD
									.StartTime.Text = TT
									.EndDate.Text = EndDate
									.EndTime.Text = EndTime
									' WD is always "" here, so the work-done box starts empty.
									.WorkDone.Text = WD
								End With
								MyShowForm(BF)
								Exit Sub
							End If
						End If
					End If
				End If
			End If
		End If

		CleanupDT(DT)

	End Sub


	''' <summary>
	''' Stamps the received time and sets read = 1, which removes a booking request from the
	''' CheckMyAC_ queue.
	''' </summary>
	Public Sub MyAC_CommReceived(CommID As Integer)
		MySQLExecute("UPDATE myac_comms SET `received` = NOW(),`read` = 1 WHERE commid = " & CommID, True, "", False)
	End Sub

	''' <summary>
	''' One pending reminder found by the BigCheck scan; ids that do not apply to its type stay 0
	''' and are passed on as 0.
	''' </summary>
	Public Class MyACCheckType
		Public CommType As MyAC_CommType
		Public JobID, ClientID, PersonID, VehicleID, srid As Integer
		Public Done As Boolean
	End Class

	' A random index from 0 to n - 1, from the cryptographic generator.
	Private Function RandomIndex(n As Integer) As Integer
		' n must be above 0; Mod by 0 would raise an error.
		Dim B(3) As Byte
		Using RNG = System.Security.Cryptography.RandomNumberGenerator.Create()
			RNG.GetBytes(B)
		End Using
		Return CInt(BitConverter.ToUInt32(B, 0) Mod CUInt(n))
	End Function

	Public Function CreateRandomNumberCode(LN As Integer) As String
		Dim S01 As String
		Dim I02 As Integer
		Dim S03 As String
		S01 = "0123456789"
		S03 = ""
		For I02 = 1 To LN
			' RandomIndex(10) returns 0 to 9, and the +1 is needed because Mid is 1-based. LN of 0 or
			' less returns "".
			S03 = S03 & Mid(S01, RandomIndex(Len(S01)) + 1, 1)
		Next
		CreateRandomNumberCode = S03
	End Function

	''' <summary>
	''' RandomIndex(26) gives 0 to 25, and adding 1 gives the 1-based position Mid needs; LN of 0 or
	''' less returns "".
	''' </summary>
	Public Function CreateRandomLetterCode(LN As Integer) As String
		Dim S01 As String
		Dim I02 As Integer
		Dim S03 As String
		S01 = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
		S03 = ""
		For I02 = 1 To LN
			S03 = S03 & Mid(S01, RandomIndex(Len(S01)) + 1, 1)
		Next
		CreateRandomLetterCode = S03
	End Function

	''' <summary>
	''' The Specific arguments override the template; SpecificURLTitle is used only when SpecificURL
	''' is set. Each refusal shows a message box and returns False, including refusals during
	''' automatic runs. The merged body must have no "&lt;!--" left, so an unresolved or unknown
	''' placeholder stops the send.
	''' </summary>
	Public Function MyAC_CreateComm(MCT As MyAC_CommType, ClientID As Integer, PersonID As Integer, GroupID As Integer, JobID As Integer, VehicleID As Integer, srid As Integer, Optional ByVal SpecificTitle As String = "", Optional ByVal SpecificBody As String = "", Optional ByVal ReplyToID As Integer = 0, Optional ByVal Extras As List(Of String) = Nothing, Optional ByVal SpecificURL As String = "", Optional ByVal SpecificURLTitle As String = "") As Boolean
		Dim MyTitle, MyBody, MyURL, MyURLTitle, XSTR, SS As String

		If Not ValidID(ClientID) Then MyMsgBox("No valid ClientID.", "Automation", False, "") : Return False

		SS = MyAC_GetCommType(MCT)
		If Not MyAC_IsActive(MCT) Then MyMsgBox("The MyAC " & SS & " communication is not enabled.", "Automation", False, "") : Return False

		If SpecificTitle <> "" Then
			MyTitle = SpecificTitle
		Else
			MyTitle = MyAC_GetTitle(MCT)
		End If
		If SpecificBody <> "" Then
			MyBody = SpecificBody
		Else
			MyBody = MyAC_GetBody(MCT)
		End If
		If SpecificURL <> "" Then
			MyURL = SpecificURL
			MyURLTitle = SpecificURLTitle
		Else
			MyURL = MyAC_GetURL(MCT)
			MyURLTitle = MyAC_GetURLTitle(MCT)
		End If
		If MyBody = "" Then MyMsgBox("No body for MyAC " & SS & " communication.", "Automation", False, "") : Return False

		MyBody = MyAC_MergeFields(MCT, MyBody, ClientID, JobID, VehicleID, srid)
		If HaveMergeFields(MyBody) Then
			XSTR = ""
			' Lists the groups still unresolved; " Client Vehicle" becomes "Client/Vehicle", and
			' no known prefix gives "unknown". The ids are shown in the message details to help
			' trace the missing record.
			If InStr(1, MyBody, "<!--Client", CompareMethod.Text) Then XSTR &= " Client"
			If InStr(1, MyBody, "<!--Vehicle", CompareMethod.Text) Then XSTR &= " Vehicle"
			If InStr(1, MyBody, "<!--Service", CompareMethod.Text) Then XSTR &= " Service"
			XSTR = Trim(XSTR)
			If XSTR = "" Then XSTR = "unknown"
			XSTR = XSTR.Replace(" ", "/")
			Dim Extra As String = vbCrLf & vbCrLf & "ClientID = " & ClientID &
							vbCrLf & "JobID = " & JobID &
							vbCrLf & "VehicleID = " & VehicleID &
							vbCrLf & "SRID = " & srid
			MyMsgBox("Unable to resolve " & XSTR & " merge fields in MyAC " & SS & " communication.", "Automation", False, MyBody & Extra)
			Return False

		End If

		Select Case MCT
			Case MyAC_CommType.MCT_Message
			Case MyAC_CommType.MCT_Estimate
			Case MyAC_CommType.MCT_Promotion
			Case MyAC_CommType.MCT_Invoice
			Case MyAC_CommType.MCT_ServiceReminder
			Case MyAC_CommType.MCT_BookingConfirmation
			Case MyAC_CommType.MCT_BookingReminder
			Case MyAC_CommType.MCT_WorkCommenced
			Case MyAC_CommType.MCT_WorkCompleted
			Case MyAC_CommType.MCT_RSAIssued
			Case MyAC_CommType.MCT_RSAExpired
			Case MyAC_CommType.MCT_RegoCheckDue
		End Select

		' Returns the send result, so callers such as CheckMyAC_ record False when the insert
		' fails.
		Return MyAC_SendSingleMessage(MCT, ClientID, PersonID, GroupID, JobID, VehicleID, srid, MyTitle, MyBody, ReplyToID, Extras, MyURL, MyURLTitle)
	End Function

	''' <summary>
	''' Every exit after WaitOn goes through EndIt, so the wait state and status form are always
	''' undone. OK becomes True once the myac_comms row has a valid id; the item insert, badge count
	''' and notify steps then run without changing the result.
	''' </summary>
	Private Function MyAC_SendSingleMessage(MCT As MyAC_CommType, ClientID As Integer, KPersonID As Integer, GroupID As Integer, JobID As Integer, VehicleID As Integer, srid As Integer, Title As String, Body As String, Optional ByVal ReplyToID As Integer = 0, Optional ByVal Extras As List(Of String) = Nothing, Optional ByVal URL As String = "", Optional ByVal URLTitle As String = "") As Boolean
		Dim SQL, CT As String
		Dim DT As DataTable = Nothing
		Dim CommID, PersonID, EpID As Integer
		Dim SF As StatusForm = Nothing
		Dim OK As Boolean = False

		If Not ValidID(ClientID) Then MyMsgBox("No valid ClientID.", "Automation", False, "") : Return False
		Dim SS = MyAC_GetCommType(MCT)

		WaitOn()
		SF = CreateStatus("Sending MyAutoConnect " & SS & "...")

		''get myac personid
		PersonID = KPersonID
		' The caller's person id is used when valid; otherwise it is looked up from the client,
		' the same lookup MyAC_GetPersonID does.
		If Not ValidID(PersonID) Then
			SQL = "SELECT personid FROM myac_persons WHERE clientid = " & ClientID
			If MySQLQuickQuery(SQL, DT, False) Then PersonID = DT.Rows(0).Item("personid")
			CleanupDT(DT)
		End If
		If Not ValidID(PersonID) Then MyMsgBox("No valid PersonID.", "Automation", False, "") : GoTo EndIt

		SQL = "INSERT INTO myac_comms (commtype,toid,groupid,jobid,vehicleid,srid,sent,replytoid) VALUES (" & MCT & "," & PersonID & "," & GroupID & "," & JobID & "," & VehicleID & "," & srid & ",NOW()," & ReplyToID & ")"
		' A return of -1 from MySQLExecute is treated as a failed insert.
		If MySQLExecute(SQL, True, "", False) = -1 Then MyMsgBox("Failed to insert myac comms record.", "Automation", False, "") : GoTo EndIt

		' Read straight after the insert so it refers to that row.
		CommID = MySQLGetLastID()
		If Not ValidID(CommID) Then MyMsgBox("No valid CommID.", "Automation", False, "") : GoTo EndIt

		' Title and Body are always written; each Extras entry becomes its own Attachment row, and
		' URL and URLTitle rows are added only when non-empty.
		SQL = "INSERT INTO myac_commitems (commid,itemname,itemvalue) VALUES "
		SQL &= "(" & CommID & ",'Title'," & CreateMySQLQueryString(Title) & "), "
		SQL &= "(" & CommID & ",'Body'," & CreateMySQLQueryString(Body) & ")"
		If Extras IsNot Nothing Then
			For Each B As String In Extras
				SQL &= ", (" & CommID & ",'Attachment'," & CreateMySQLQueryString(B) & ")"
			Next
		End If
		If URL <> "" Then SQL &= ", (" & CommID & ",'URL'," & CreateMySQLQueryString(URL) & ")"
		If URLTitle <> "" Then SQL &= ", (" & CommID & ",'URLTitle'," & CreateMySQLQueryString(URLTitle) & ")"
		MySQLExecute(SQL, False, "", False)

		Dim Badge As Integer = 0
		' The badge is the count of this person's comms that are unread and have fromid 0.
		SQL = "SELECT COUNT(CASE WHEN not `read` AND fromid = 0 THEN 1 END) AS `unread` FROM myac_comms WHERE myac_comms.toid = " & PersonID
		If MySQLQuickQuery(SQL, DT, False) Then Badge = GetInteger(DT.Rows(0).Item("unread"))
		' The profile key joins RemoteDBID and the person id with a dot, so 5 and 42 give "5.42";
		' notified is set only when MyAC_Notify returns True.
		If MyAC_Notify(RemoteDBID & "." & PersonID, Title, Body, CommID, Badge) Then
			SQL = "UPDATE myac_comms SET notified = 1 WHERE commid = " & CommID
			MySQLExecute(SQL, False, "", False)
		End If
		OK = True

EndIt:
		NoStatus(SF)
		WaitOff()
		Return OK
	End Function

	''' <summary>
	''' Posts the person key, cleaned title and body, comm id and badge as form fields, then returns
	''' True whatever the post does, so the caller always sets notified.
	''' </summary>
	Public Function MyAC_Notify(ProfilePerson As String, MsgTitle As String, MsgBody As String, CommID As Integer, Badge As Integer) As Boolean
		''this actually makes the push notifications
		Dim PData As Dictionary(Of String, String) = New Dictionary(Of String, String)
		Dim URL As String = "https://notify.example/myac/one.php"

		PData.Add("ProfilePerson", ProfilePerson)
		PData.Add("MsgTitle", Sterilise(MsgTitle))
		PData.Add("MsgBody", Sterilise(MsgBody))
		' The integers are converted to String for the String dictionary.
		PData.Add("CommID", CommID)
		PData.Add("Badge", Badge)
		MyPostURL(URL, PData)
		Return True
	End Function

	''' <summary>
	''' Applied to the title and body only, before they are posted.
	''' </summary>
	Private Function Sterilise(stuff As String) As String
		Return DoubleQuotesOut(Flatten(Trim(stuff)))
	End Function


End Module
