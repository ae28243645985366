Imports Automation.Glob

Public Class LocalLoginForm

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub LocalLoginForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call LoadUsers()
        SitenameLabel.Text = Flatten(Sitename)
    End Sub

    Private Sub LoadUsers()
        Dim rs As DataTable = Nothing

        Username.Items.Clear()

        ' Lists only visible users that have both a username and a password, sorted by name. Each
        ' item carries its UserID, so DoOK looks the user up by ID rather than by the typed name.
        If MySQLQuickQuery("Select * from Users WHERE Username <> '' AND Password <> '' AND Hidden = False ORDER BY Username", rs, False) Then
            For i As Integer = 0 To rs.Rows.Count - 1
                Username.Items.Add(New MyComboItem(rs.Rows(i).Item("Username"), rs.Rows(i).Item("UserID")))
            Next i
        End If

        ' Runs on both outcomes of the query, not only after a successful load.
        Call MySQLModule.CleanupDT(rs)
    End Sub

    ''' <summary>
    ''' Re-entrancy guard for OKBut_Click. Enter in the password box and F12 both call PerformClick,
    ''' so a second click while a message box is open would otherwise start another DoOK.
    ''' </summary>
    Dim InOKBut As Boolean

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Dim Result As Boolean

        If InOKBut = True Then Exit Sub
        InOKBut = True
        Result = DoOK()
        ' The guard is cleared before any close, so a failed attempt leaves the form ready for a
        ' retry.
        InOKBut = False
        If Result = True Then
            Me.Close()
        End If
    End Sub

    Private Function DoOK() As Boolean
        Dim rs As DataTable = Nothing
        Dim UserID As Integer = Nothing
        Dim Password2 As String = Nothing
        Dim UserType As String = Nothing

        If Username.Text = "" Then
            MyMsgBox("Please enter username.", "Automation", False, "")
            MyControlFocus(Username)
            Return False
        End If

        If Password.Text = "" Then
            MyMsgBox("Please enter password.", "Automation", False, "")
            MyControlFocus(Password)
            Return False
        End If

        ' The ID comes from the selected combo item, while Username.Text is only checked for being
        ' non-empty.
        UserID = Username.Items(Username.SelectedIndex).IntValue

        If Not MySQLQuickQuery("Select * from Users WHERE UserID = " & UserID, rs, False) Then
            MyMsgBox("Error - Unable to find user.", "Automation", False, "")
            Return False
        Else
            Password2 = rs.Rows(0).Item("Password")
            UserType = rs.Rows(0).Item("Usertype")

            MySQLModule.CleanupDT(rs)

            ' The stored password is compared with the MD5 hash of the typed text. On a mismatch
            ' the box is cleared and refocused.
            If Password2 <> MyMD5(Password.Text) Then
                MyMsgBox("Invalid password.", "Automation", False, "")
                Password.Text = ""
                MyControlFocus(Password)
                Return False
            End If

            ' Maps the role to a negative class code; for example, Office gives -2. Any other
            ' Usertype leaves CurrentUserClass unchanged, while the ID and name below are still
            ' set.
            Select Case UserType
                Case "Manager"
                    CurrentUserClass = -1
                Case "Office"
                    CurrentUserClass = -2
                Case "Technician"
                    CurrentUserClass = -3
            End Select

            CurrentUserID = UserID
            CurrentUsername = Username.Text
            Return True
        End If

    End Function

    Private Sub Username_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Username.SelectedIndexChanged
    End Sub

    Private Sub Username_KeyDown(sender As Object, e As KeyEventArgs) Handles Username.KeyDown
        If e.KeyCode = Keys.Enter Then
            MyControlFocus(Password)
        End If
    End Sub

    Private Sub Password_TextChanged(sender As Object, e As EventArgs) Handles Password.TextChanged
    End Sub

    Private Sub Password_KeyDown(sender As Object, e As KeyEventArgs) Handles Password.KeyDown
        If e.KeyCode = Keys.Enter Then
            OKBut.PerformClick()
        End If
    End Sub

    Private Sub LocalLoginForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F12 submits the same way as the OK button.
        If e.KeyCode = Keys.F12 Then
            OKBut.PerformClick()
        End If
    End Sub

End Class
