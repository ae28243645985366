' Edits a vehicle record, offering makes and models from the non-hidden rows of the MakeModel
' table and checking the registration before saving. PrepMe rebuilds both lists and restores the
' typed text. Picking a make reloads the models. OK runs RecordOK, then UpdateForm, and only when
' that succeeds calls SaveOriginalValues and FinishForm.
Imports MySql.Data.MySqlClient

Public Class LoanCarDetailsForm

	''' <summary>
	''' Set False while PrepMe rebuilds the lists and True once they are restored.
	''' </summary>
	Private Ready As Boolean
	''' <summary>
	''' Shared guard so one refresh cannot run inside another, e.g. a model refresh raised through
	''' Make_SelectedIndexChanged while the make list is cleared.
	''' </summary>
	Private Refreshing As Boolean

	Public Sub New()
		InitializeComponent()
	End Sub

	Private Sub LoanCarDetailsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

	End Sub

	Public Overrides Sub PrepMe()
		' Description: Stuff to do whenever we show this form
		Ready = False
		' Clearing the lists can reset the combo text, so both values are saved first and put back
		' afterwards.
		Dim MakeText As String = Make.Text
		Dim ModelText As String = Model.Text
		RefreshMakeList()
		RefreshModelList()
		Make.Text = MakeText
		Model.Text = ModelText
		Loan.Checked = True
		Ready = True
	End Sub

	Public Sub RefreshMakeList()
		' Description: Refreshes the Make list
		If Not Refreshing Then
			Refreshing = True
			Dim ResultsDT As DataTable = Nothing
			Make.Items.Clear()
			If MySQLQuickQuery("Select DISTINCT Make from MakeModel WHERE Hidden = False ORDER BY Make", ResultsDT, False) Then
				Dim Row As DataRow
				For I = 0 To ResultsDT.Rows.Count - 1
					Row = ResultsDT.Rows(I)
					Make.Items.Add(Row.Item("Make"))
				Next
			End If
			CleanupDT(ResultsDT)
			Refreshing = False
		End If
	End Sub

	Public Sub RefreshModelList()
		' Description: Refreshes the Model list
		If Not Refreshing Then
			Refreshing = True
			Dim ResultsDT As DataTable = Nothing
			Model.Items.Clear()
			' Filters by the current Make.Text, so it must run after the make is set.
			If MySQLQuickQuery("Select DISTINCT Model from MakeModel WHERE Hidden = False AND Make = " & CreateMySQLQueryString(Make.Text) & " ORDER BY Model", ResultsDT, False) Then
				Dim Row As DataRow
				For I = 0 To ResultsDT.Rows.Count - 1
					Row = ResultsDT.Rows(I)
					Model.Items.Add(Row.Item("Model"))
				Next
			End If
			CleanupDT(ResultsDT)
			Refreshing = False
		End If
	End Sub

	Private Function RecordOK() As Boolean

		If Registration.Text = "" Then
			MyMsgBox("You must enter a registration for this vehicle.", "Automation", False, "")
			MyControlFocus(Registration)
			Return False
		End If

		' Excludes this record's own ID so saving an existing vehicle never counts itself as a
		' duplicate.
		Dim ID As Integer = GetInteger(VehicleID.Text)
		If MySQLCheckQuery("Select VehicleID from Vehicles WHERE VehicleID <> " & ID & " AND Registration like " & CreateMySQLQueryString(Registration.Text), False) Then
			If Not YesNo("There is another vehicle record with the same registration." & vbCrLf & vbCrLf & "Do you still wish to proceed?", "Duplicate Rego") Then
				MyControlFocus(Registration)
				Return False
			End If
		End If

		Return True
	End Function

	Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
		Me.Close()
	End Sub

	Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
		If RecordOK() Then
			' Original values are saved and the form finished only when UpdateForm returns True.
			If UpdateForm(Me, False, False) Then
				SaveOriginalValues()
				FinishForm(Me, "", 0)
			End If
		End If
	End Sub

	Private Sub Make_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Make.SelectedIndexChanged
		RefreshModelList()
	End Sub

	Private Sub Registration_LostFocus(sender As Object, e As EventArgs) Handles Registration.LostFocus
		UpperCase(Registration)
	End Sub
End Class
