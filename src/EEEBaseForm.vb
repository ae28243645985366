''' <summary>
''' Keeps four checkbox states in the "Custom" section of the ini settings. It loads them when the
''' form opens and saves them only when OK is clicked, so Cancel drops any changes. Four buttons
''' each create an EEEForm for one kind of document, pass FormID and that kind to SetMode, and show
''' the form only if SetMode returns True.
''' </summary>
Public Class EEEBaseForm
    Private Sub EEEBaseForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        LoadCustomValues()
    End Sub
    Private Sub CancelBut_Click(sender As System.Object, e As System.EventArgs) Handles CancelBut.Click
        Close()
    End Sub

    Private Sub SaveCustomValues()
        SetIniVal("Custom", "InvoiceEmail", CustomInvoicesCheck.CheckState)
        SetIniVal("Custom", "StatementEmail", CustomStatementsCheck.CheckState)
        SetIniVal("Custom", "EstimateEmail", CustomEstimatesCheck.CheckState)
        SetIniVal("Custom", "SummaryEmail", CustomSummariesCheck.CheckState)
    End Sub
    Private Sub LoadCustomValues()
        ' Each stored value goes through GetInteger before it is assigned as a CheckState, which
        ' matches the CheckState values SaveCustomValues writes under the same keys.
        CustomInvoicesCheck.CheckState = GetInteger(GetIniVal("Custom", "InvoiceEmail"))
        CustomStatementsCheck.CheckState = GetInteger(GetIniVal("Custom", "StatementEmail"))
        CustomEstimatesCheck.CheckState = GetInteger(GetIniVal("Custom", "EstimateEmail"))
        CustomSummariesCheck.CheckState = GetInteger(GetIniVal("Custom", "SummaryEmail"))
    End Sub
    Private Sub OKBut_Click(sender As System.Object, e As System.EventArgs) Handles OKBut.Click
        SaveCustomValues()
        Close()
    End Sub
    Private Sub DoEE(what As String)
        Dim EEE As New EEEForm
        If (EEE.SetMode(FormID, what)) Then
            MyShowForm(EEE)
        Else
            ' When SetMode returns False the form is never shown, so it is disposed here to
            ' release its resources at once.
            EEE.Dispose()
        End If
    End Sub
    Private Sub InvoicesBut_Click(sender As System.Object, e As System.EventArgs) Handles InvoicesBut.Click
        DoEE( "Invoice")
    End Sub
    Private Sub StatementsBut_Click(sender As System.Object, e As System.EventArgs) Handles StatementsBut.Click
        DoEE("Statement")
    End Sub
    Private Sub EstimatesBut_Click(sender As System.Object, e As System.EventArgs) Handles EstimatesBut.Click
        DoEE("Estimate")
    End Sub
    Private Sub SummariesBut_Click(sender As System.Object, e As System.EventArgs) Handles SummariesBut.Click
        DoEE("Summary")
    End Sub
End Class
