''' <summary>
''' Edits one user record and the set of permissions that user holds. PrepMe fills two checked lists
''' with fixed permission and report entries, then ticks those the user already has in the
''' Permissions table. OK runs RecordOK to validate and hash any new password, saves the record
''' through UpdateForm, and only then has SavePermissions rewrite the user's permission rows in one
''' batch. Four buttons tick or clear a whole list at once.
''' </summary>
Public Class UserDetailsForm

    Private Sub UserDetailsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Clears both lists before adding entries, so repeated calls do not duplicate items. Each
    ''' item's IntValue is the PermissionID that stored rows are matched against.
    ''' </summary>
    Private Sub LoadPermissions()

        PermList.Items.Clear()

        PermList.Items.Add(New MyComboItem("Settings (admin)", 2))
        PermList.Items.Add(New MyComboItem("Job deletion/re-opening", 3))
        PermList.Items.Add(New MyComboItem("Client credits", 4))
        PermList.Items.Add(New MyComboItem("Bill payments", 5))
        PermList.Items.Add(New MyComboItem("Deposits", 6))
        PermList.Items.Add(New MyComboItem("Inventory adjustments", 7))
        PermList.Items.Add(New MyComboItem("Stocktake", 8))
        PermList.Items.Add(New MyComboItem("General ledger", 9))
        PermList.Items.Add(New MyComboItem("Job card financials", 10))
        PermList.Items.Add(New MyComboItem("Payroll", 12))
        PermList.Items.Add(New MyComboItem("Chart of accounts", 13))
        PermList.Items.Add(New MyComboItem("Bank functions", 14))
        PermList.Items.Add(New MyComboItem("Journals and transfers", 15))
        PermList.Items.Add(New MyComboItem("Incident register", 16))
        PermList.Items.Add(New MyComboItem("Task creation for other users", 17))
        PermList.Items.Add(New MyComboItem("Authorise purchases and credits", 18))
        PermList.Items.Add(New MyComboItem("Adjust clock on/off times", 19))
        PermList.Items.Add(New MyComboItem("Sales information", 20))
        PermList.Items.Add(New MyComboItem("Budgeting", 21))
        PermList.Items.Add(New MyComboItem("Print job summary", 23))
        PermList.Items.Add(New MyComboItem("Client preferred payment", 24))
        PermList.Items.Add(New MyComboItem("Till drawer", 25))
        PermList.Items.Add(New MyComboItem("Online job card", 26))
        PermList.Items.Add(New MyComboItem("Online booking form", 27))
        PermList.Items.Add(New MyComboItem("Online reports", 28))
        PermList.Items.Add(New MyComboItem("Purchasing", 29))
        PermList.Items.Add(New MyComboItem("Receipts", 30))
        PermList.Items.Add(New MyComboItem("Employees", 31))

        ReportList.Items.Clear()

        ReportList.Items.Add(New MyComboItem("Accounts receivable", 101))
        ReportList.Items.Add(New MyComboItem("Sales reports", 101))
        ReportList.Items.Add(New MyComboItem("Purchase reports", 101))
        ReportList.Items.Add(New MyComboItem("Inventory reports", 101))
        ReportList.Items.Add(New MyComboItem("Accounts payable", 101))
        ReportList.Items.Add(New MyComboItem("Tax reports", 101))
        ReportList.Items.Add(New MyComboItem("Transaction reports", 101))
        ReportList.Items.Add(New MyComboItem("General ledger", 101))
        ReportList.Items.Add(New MyComboItem("Bank reports", 101))
        ReportList.Items.Add(New MyComboItem("Payroll reports", 101))
        ReportList.Items.Add(New MyComboItem("Technician time reports", 101))
        ReportList.Items.Add(New MyComboItem("Service reports", 101))
        ReportList.Items.Add(New MyComboItem("Marketing reports", 101))
        ReportList.Items.Add(New MyComboItem("Lists", 101))
        ReportList.Items.Add(New MyComboItem("Other reports", 101))
        ReportList.Items.Add(New MyComboItem("Graphs", 101))

        ' Only a user with a valid ID has stored permissions, so a new user starts with nothing
        ' ticked.
        If ValidID(UserID.Text) = True Then
            Dim DR As DataRow
            Dim DT As DataTable = Nothing
            ' DT is filled by MySQLQuickQuery, and the rows are read only when it returns True.
            If MySQLQuickQuery("Select * from Permissions WHERE UserID = " & GetInteger(UserID.Text), DT, False) Then
                For Each DR In DT.Rows
                    ' A row counts only when Access equals MyMD5 of "UserID-PermissionID-Allow".
                    ' For user 7 and permission 9, the hashed text is "7-9-Allow". A row whose
                    ' Access differs leaves its item unticked. The format must match the token
                    ' that SavePermissions writes.
                    If DR("Access") = MyMD5(CStr(DR("UserID") & "-" & DR("PermissionID") & "-" & "Allow")) Then
                        ' The PermissionID is searched for in both lists, so one row can tick
                        ' matching items in either list.
                        For I As Integer = 0 To PermList.Items.Count - 1
                            If PermList.Items(I).IntValue = DR("PermissionID") Then
                                PermList.SetItemChecked(I, True)
                            End If
                        Next
                        For I As Integer = 0 To ReportList.Items.Count - 1
                            If ReportList.Items(I).IntValue = DR("PermissionID") Then
                                ReportList.SetItemChecked(I, True)
                            End If
                        Next
                    End If
                Next
            End If
            ' Runs whether or not the query succeeded.
            CleanupDT(DT)
        End If

    End Sub

    ''' <summary>
    ''' Uses delete-then-insert, so the stored rows end up matching exactly what is ticked in both
    ''' lists.
    ''' </summary>
    Private Sub SavePermissions()
        Dim SQL As String = ""
        Dim Temp As String
        If ValidID(UserID.Text) Then
            Dim CID As Integer = GetInteger(UserID.Text)
            Dim PermID As Integer
            ' Deleting every row for the user first is what removes permissions that were
            ' unticked. Each statement is appended to SQL by AddToBatchSQL.
            AddToBatchSQL("DELETE FROM Permissions WHERE UserID = " & CID, SQL, False, False)
            ' The pass number picks the list: 1 is PermList and 2 is ReportList.
            For I As Integer = 1 To 2
                Dim List As CheckedListBox = Nothing
                If I = 1 Then List = PermList
                If I = 2 Then List = ReportList
                For X As Integer = 0 To List.Items.Count - 1
                    If List.GetItemChecked(X) Then
                        PermID = List.Items(X).IntValue
                        ' Builds the same "UserID-PermissionID-Allow" text that LoadPermissions
                        ' checks. Any change here must be matched there, or saved rows will stop
                        ' loading.
                        Temp = CID & "-" & PermID & "-" & "Allow"
                        Temp = MyMD5(Temp)
                        AddToBatchSQL("INSERT INTO Permissions (UserID,PermissionID,Access) VALUES (" & CID & "," & PermID & ",'" & Temp & "')", SQL, False, False)
                    End If
                Next
            Next
            ' Whenever the ID is valid, SQL holds at least the DELETE, so the batch runs even with
            ' nothing ticked.
            If SQL <> "" Then
                MySQLExecute(SQL, False, "User permissions", False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Entry point that fills and ticks the permission lists when the form is prepared.
    ''' </summary>
    Public Overrides Sub PrepMe()
        LoadPermissions()
    End Sub

    ''' <summary>
    ''' Checks run in order, and the first failure shows a message, focuses the control at fault and
    ''' returns False. A password is required only when there is no valid ID, so an existing user
    ''' can leave it blank.
    ''' </summary>
    Private Function RecordOK() As Boolean
        If Username.Text = "" Then
            MyMsgBox("You must enter a username.", "Automation", False, "")
            MyControlFocus(Username)
            Return False
        ElseIf UserType.Text = "" Then
            MyMsgBox("You must select a user type.", "Automation", False, "")
            MyControlFocus(UserType)
            Return False
        ElseIf ValidID(UserID.Text) = False AndAlso NewPassword.Text = "" Then
            MyMsgBox("You must enter a password for this user.", "Automation", False, "")
            MyControlFocus(NewPassword)
            Return False
        Else
            ' If the two entries differ, both boxes are cleared. If they match, Password receives
            ' the MD5 of the new password, so the hash rather than the typed text is what gets
            ' saved with the record.
            If NewPassword.Text <> "" Then
                If RetypePassword.Text <> NewPassword.Text Then
                    MyMsgBox("You did not enter the same password twice.", "Automation", False, "")
                    NewPassword.Text = ""
                    RetypePassword.Text = ""
                    Return False
                Else
                    Password.Text = MyMD5(NewPassword.Text)
                End If
            End If
        End If
        Return True
    End Function

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Order matters here. Permissions and FinishForm run only if validation passes and UpdateForm
    ''' returns True. SavePermissions reads UserID.Text at this point, so without a valid ID no
    ''' permission rows are written.
    ''' </summary>
    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If RecordOK() = True Then
            If UpdateForm(Me, False, False) = True Then
                SaveOriginalValues()
                SavePermissions()
                FinishForm(Me, "", 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ticks every entry in PermList. BAPBut does the reverse and clears them all.
    ''' </summary>
    Private Sub AAPBut_Click(sender As Object, e As EventArgs) Handles AAPBut.Click
        For I As Integer = 0 To PermList.Items.Count - 1
            PermList.SetItemChecked(I, True)
        Next
    End Sub

    Private Sub BAPBut_Click(sender As Object, e As EventArgs) Handles BAPBut.Click
        For I As Integer = 0 To PermList.Items.Count - 1
            PermList.SetItemChecked(I, False)
        Next
    End Sub

    ''' <summary>
    ''' Ticks every entry in ReportList. BARBut does the reverse and clears them all.
    ''' </summary>
    Private Sub AARBut_Click(sender As Object, e As EventArgs) Handles AARBut.Click
        For I As Integer = 0 To ReportList.Items.Count - 1
            ReportList.SetItemChecked(I, True)
        Next
    End Sub

    Private Sub BARBut_Click(sender As Object, e As EventArgs) Handles BARBut.Click
        For I As Integer = 0 To ReportList.Items.Count - 1
            ReportList.SetItemChecked(I, False)
        Next
    End Sub

    Private Sub ReportList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ReportList.SelectedIndexChanged

    End Sub
End Class
