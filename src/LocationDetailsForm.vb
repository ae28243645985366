''' <summary>
''' Edits one location value: OK checks that TheLocation is non-empty, then calls UpdateForm,
''' SaveOriginalValues and FinishForm in order, stopping early if either check fails; Cancel just
''' closes.
''' </summary>
Public Class LocationDetailsForm

    Private Sub LocationDetailsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Close()
    End Sub

    ''' <summary>
    ''' Empty text shows a message and returns False; any other text passes, including whitespace
    ''' alone.
    ''' </summary>
    Private Function RecordOK() As Boolean

        If TheLocation.Text = "" Then
            MyMsgBox("You must enter a value.", "Automation", False, "")
            RecordOK = False
            Exit Function
        End If

        Return True
    End Function

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click

        If Not RecordOK() Then Exit Sub
        If Not UpdateForm(Me, False, False) Then Exit Sub

        SaveOriginalValues()

        FinishForm(Me, "", 0)
    End Sub

End Class
