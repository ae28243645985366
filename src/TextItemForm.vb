''' <summary>
''' Dialog for editing a titled text item whose Description box gets special RTF formatting on load.
''' PrepMe sets the caption from the one-letter code in TheClass.Text, and OK saves only when both
''' Title and Description are non-empty.
''' </summary>
Public Class TextItemForm
    Private Sub TextItemForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        EnableSpecialRTFFormatting(Description)

    End Sub

    Public Overrides Sub PrepMe()

        ' Any code other than A, F, W or C leaves the caption unchanged.
        Select Case TheClass.Text
            Case Is = "A"
                Me.Text = "Attachment details"
            Case Is = "F"
                Me.Text = "Vehicle fault details"
            Case Is = "W"
                Me.Text = "Work done details"
            Case Is = "C"
                Me.Text = "Checklist item details"
        End Select

    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Function RecordOK() As Boolean

        ' Title is checked first, so only the first empty field is reported; text of only spaces
        ' passes.
        If Title.Text = "" Then
            MyMsgBox("You must enter a title.", "Automation", False, "")
            RecordOK = False

        ElseIf Description.Text = "" Then
            MyMsgBox("You must enter a description.", "Automation", False, "")
            RecordOK = False

        Else
            RecordOK = True
        End If

    End Function
    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click

        If RecordOK() Then
            ' SaveOriginalValues and FinishForm run only when UpdateForm returns True, so a failed
            ' update leaves the form open.
            If UpdateForm(Me, False, False) Then
                SaveOriginalValues()
                FinishForm(Me, "", 0)
            End If
        End If

    End Sub

    Private Sub Description_TextChanged(sender As Object, e As EventArgs) Handles Description.TextChanged

    End Sub

    Private Sub SpellCheckBut_Click(sender As Object, e As EventArgs) Handles SpellCheckBut.Click

        DoSpellCheck(Description)

    End Sub
End Class
