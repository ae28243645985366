' Edits a single source value: OK rejects a blank Source box, then saves through UpdateForm and
' closes through FinishForm, while Cancel just closes.
Imports Automation.FormUtilModule

Public Class SourceDetailsForm

    Private Sub SourceDetailsForm_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click

        Me.Close()

    End Sub


    Private Function RecordOK() As Boolean

        If Source.Text = "" Then

            MyMsgBox("You must enter a value.", "Automation", False, "")
            Return False

        End If

        Return True

    End Function

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click

        If RecordOK() Then

            If UpdateForm(Me, False, False) Then

                ' Runs only after UpdateForm reports success, so a failed save keeps the earlier
                ' original values.
                SaveOriginalValues()

                FinishForm(Me, "", 0)

            End If

        End If

    End Sub

End Class
