''' <summary>
''' Checks a comment's link type, link ID and date when OK is pressed, saves the form through
''' UpdateForm, marks a linked vehicle as having comments, then finishes the form, while Cancel just
''' closes it.
''' </summary>
Public Class CommentForm

    Private Sub CommentForm_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Close()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        ' Static keeps this flag between clicks, so a second OK click that arrives while
        ' DoOKButClick is still running is ignored.
        Static Busy As Boolean

        If Busy Then Exit Sub
        Busy = True
        DoOKButClick()
        Busy = False
    End Sub

    Private Function CommentOK() As Boolean
        If LinkType.Text = "" Then
            MyMsgBox("No link type.", "Automation", False, "")
            Return False
        End If
        If Not ValidID(LinkID.Text) Then
            MyMsgBox("Invalid Link ID.", "Automation", False, "")
            Return False
        End If
        ' A date that GetMyDateFromString reads as 0 is replaced with today's date in dd/MM/yy
        ' form rather than rejected.
        If GetMyDateFromString(CommentDate.Text) = 0 Then CommentDate.Text = Now.ToString("dd/MM/yy")
        Return True
    End Function

    Private Sub CommentUpdated()
        If LinkType.Text = "Vehicle" Then
            MySQLExecute("UPDATE Vehicles SET HaveComments = 1 WHERE VehicleID = " & LinkID.Text, False, "", False)
            PickListIsOld(PicklistModule.PickMode.PM_Vehicles)
        End If
    End Sub

    Private Sub DoOKButClick()
        If Not CommentOK() Then Exit Sub
        ' If the save fails, the method stops before marking the vehicle or finishing the form.
        If Not UpdateForm(Me, False, False) Then Exit Sub

        CommentUpdated()
        SaveOriginalValues()
        FinishForm(Me, "", 0)
    End Sub

End Class
