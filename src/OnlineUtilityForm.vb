''' <summary>
''' Runs the trimmed utility code through DoOnlineUtility between InitOp and EndOp, closing the form
''' only when that run reports success.
''' </summary>
Public Class OnlineUtilityForm
    Private Sub OnlineUtilityForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub UtilityBut_Click(sender As Object, e As EventArgs) Handles UtilityBut.Click
        If Trim(UtilityCode.Text) = "" Then
            MyMsgBox("Please enter a utility code.", "Automation", False, "")
            Exit Sub
        End If
        Dim Success As Boolean = False
        UtilityBut.Enabled = False
        ' EndOp is called only after InitOp succeeds; if InitOp returns False, Success stays False
        ' and the form stays open.
        If InitOp("Online Utility", False, False, False) Then
            Success = DoOnlineUtility(Trim(UtilityCode.Text))
            EndOp(False)
        End If
        ' Re-enabled on both paths, including when InitOp fails and nothing ran.
        UtilityBut.Enabled = True
        If Success Then Me.Close()
    End Sub
End Class
