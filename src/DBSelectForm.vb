''' <summary>
''' Fills a list of databases from an HTTP response when the form loads, then connects with the
''' chosen entry. OK and a double-click on the list take the same path: ask for a master password,
''' set credentials, connect, and save the credentials and close with an OK result only if the
''' connection succeeds.
''' </summary>
Public Class DBSelectForm
    Private Sub ClickBut_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows one text in the list box through ToString and keeps a second value hidden, which is
    ''' later passed on as the connection password.
    ''' </summary>
    Private Class ListItem
        Private ShowValue As String
        Private HiddenValue As String
        Public Sub New(New_Hidden As String, New_Show As String)
            HiddenValue = New_Hidden
            ShowValue = New_Show
        End Sub

        Public Overrides Function ToString() As String
            Return ShowValue
        End Function

        Public Function GetHiddenValue() As String
            Return HiddenValue
        End Function
    End Class

    Private Sub DBList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DBList.SelectedIndexChanged

    End Sub

    Private Sub DBList_DoubleClick(sender As Object, e As EventArgs) Handles DBList.DoubleClick
        OKBut_Click(sender, e)
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Dim MyListItem As ListItem
        Dim MyName As String
        Dim MyPassword As String
        Dim Password As String
        ' SelectedIndex is -1 when nothing is selected, so the click then does nothing; an empty
        ' master password also leaves the form open.
        If DBList.SelectedIndex <> -1 Then
            MyListItem = DBList.SelectedItem
            MyName = MyListItem.ToString
            MyPassword = MyListItem.GetHiddenValue
            Password = MyGetPassword("Enter master password for " & MyName & ":")
            If Password <> "" Then
                MySQLSetCredentials(MyName, MyPassword, Password)
                If MySQLConnect(False) Then
                    MySQLSaveCredentials()
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                End If
            End If
        End If
    End Sub

    Private Sub GetDBS()
        WaitOn()
        GetDBs_()
        WaitOff()
    End Sub

    Private Sub GetDBs_()
        Dim MyResult As String = MyGetURL("https://www.dbhost.example/databases/dblist.php")
        ' A response starting with "Error" is shown to the user and the list stays empty.
        If MyResult.StartsWith("Error") Then
            MsgBox(MyResult)
            Exit Sub
        End If

        Dim lProps As String()
        ' These separators are literal backslash-n and backslash-t, not newline and tab; a line
        ' like "a\tb\tc" yields three fields and is skipped.
        Dim lLines As String() = Split(MyResult, "\n")

        For Each line As String In lLines
            lProps = Split(line, "\t")
            If lProps.Length = 2 Then
                DBList.Items.Add(New ListItem(lProps(0), lProps(1)))
            End If
        Next
    End Sub

    Private Sub StartForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        GetDBS()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        CheckRemoteFirewall()
    End Sub
End Class
