' Clocks an employee on or off against the Times table. PrepMe fills the employee combo. Choosing
' an employee leads through GotEmployee and NextItem to DoTime, and GotEmployee is also reached
' from ProcessEmployee. DoTime closes every open Times row (TimeOff Null) for that employee, or
' inserts a new open row when that query does not succeed. It then shows the result and closes the
' form.
Imports MySql.Data.MySqlClient
Imports Stimulsoft.Report
Imports Stimulsoft.Base
Imports TenTec.Windows.iGridLib
Imports Automation.ReportModule
Imports Automation.Glob.GlobModule
Imports Automation.Glob

Public Class TimeForm

	Private Sub TimeForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

	End Sub

	Public Overrides Sub PrepMe()
		FormReady = False

		SetupTimeForm()

		FormReady = True

	End Sub


	Private Sub OKBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKBut.Click

	End Sub

	Private Sub ViewBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewBut.Click
		If Not CheckAccess(19, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") Then
			Exit Sub
		End If
		' Opens the time picklist, then closes this form.
		DoPicklist(PickMode.PM_Time, False, "", 0, 0, "", 0, False, False, False, Nothing)
		Me.Close()

	End Sub

	Private Sub SetupTimeForm()
		Dim dt As DataTable

		' Static keeps this flag across PrepMe calls on the same form instance, so the combo is
		' filled only once and items are not duplicated.
		Static Setup As Boolean = False

		If Not Setup Then
			'employee
			dt = Nothing
			If MySQLQuickQuery("Select EmployeeID,ELastName,EFirstName FROM Employees WHERE Hidden = False ORDER BY ELastName,EFirstName", dt, False) Then
				For i As Integer = 0 To dt.Rows.Count - 1
					EmployeeCombo.Items.Add(New MyComboItem(MakeEmployeeName(dt.Rows(i).Item("ELastName"), dt.Rows(i).Item("EFirstName")), CInt(dt.Rows(i).Item("EmployeeID"))))
				Next
			End If
			CleanupDT(dt)
			Setup = True
		End If

	End Sub


	Private Sub EmployeeCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles EmployeeCombo.SelectedIndexChanged
		Dim ID As Integer = CType(EmployeeCombo.Items(EmployeeCombo.SelectedIndex), MyComboItem).IntValue
		If ValidID(ID) Then
			GotEmployee(ID)
		End If

	End Sub

	Private Sub ClearEmployee()
		EmployeeID.Text = ""
		EmployeeCombo.Text = ""
	End Sub


	Private Sub NextItem()
		If ValidID(EmployeeID.Text) Then
			DoTime()
		End If
	End Sub

	Private Sub ProcessEmployee()
		If EmployeeCombo.Text = "" Then
			ClearEmployee()
			Exit Sub
		End If
		' The ID comes from the EmployeeID box, not the combo. An ID not found in Employees clears
		' both fields, refocuses the combo and beeps.
		Dim eid As Integer = GetInteger(EmployeeID.Text)
		If MySQLCheckQuery("Select EmployeeID from Employees WHERE EmployeeID = " & eid, False) Then
			GotEmployee(eid)
		Else
			ClearEmployee()
			MyControlFocus(EmployeeCombo)
			Beep()
		End If

	End Sub

	Sub GotEmployee(ByVal eid As Long)
		If ValidID(eid) Then
			EmployeeID.Text = CStr(eid)
			EmployeeCombo.Text = GetEmployeeName(CInt(eid))
			NextItem()
		End If
	End Sub

	Private Sub DoTime()
		Dim dt As DataTable = Nothing
		Dim dr As DataRow

		Dim eid As Integer = GetInteger(EmployeeID.Text)
		If Not ValidID(eid) Then Exit Sub

		Dim tnow As Date = Date.Now
		' The text starts with the timestamp and is only ever appended to, so the message always
		' shows the time, followed by one line per change.
		Dim txt As String = tnow.ToString("d MMM yyyy, h:mmtt")
		If MySQLQuickQuery("Select * from Times WHERE EmployeeID = " & eid & " AND TimeOff IS Null", dt, False) Then
			For i As Integer = 0 To dt.Rows.Count - 1
				dr = dt.Rows(i)
				Dim tid As Integer = CInt(dr.Item("TimeID"))
				Dim ton As Date = CDate(dr.Item("TimeOn"))
				' CalcTime is in whole minutes; for example, TimeOn 09:00 with the current time
				' 17:30 gives 510.
				Dim calctime As Integer = CInt(DateDiff(DateInterval.Minute, ton, tnow))
				' The same tnow value, as a quoted 24-hour literal, is used for TimeOff on every
				' row closed in this pass.
				MySQLExecute("UPDATE Times SET TimeOff = " & tnow.ToString("\'yyyy-MM-dd HH:mm:ss\'") & ", CalcTime = " & calctime & " WHERE TimeID = " & tid, False, "", False)
				PickListIsOld(PickMode.PM_Time)
				If txt <> "" Then txt &= vbCrLf & vbCrLf
				txt &= EmployeeCombo.Text & " time OFF."
			Next
		Else
			MySQLExecute("INSERT INTO Times (EmployeeID,TimeOn,TimeOff,CalcTime) VALUES (" & eid & "," & tnow.ToString("\'yyyy-MM-dd HH:mm:ss\'") & ",Null,0)", False, "", False)
			PickListIsOld(PickMode.PM_Time)
			If txt <> "" Then txt &= vbCrLf & vbCrLf
			txt &= EmployeeCombo.Text & " time ON."
		End If
		CleanupDT(dt)
		' txt is never empty here, so the form closes after every DoTime that passes the ID check.
		If txt <> "" Then
			MyMsgBox(txt, "Automation", False, "")
			Me.Close()
		End If

	End Sub

	Private Sub CancelBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelBut.Click
		Me.Close()

	End Sub

End Class
