Imports Automation.Glob

''' <summary>
''' A transfer of money between two accounts: one Payments row with FromAccountID and AccountID,
''' posted by TransactionTransfer. Opened through DoTransfer (DoForm with PM_Transfers).
''' </summary>
Public Class TransferForm
    Inherits MyBaseFormClass

    ' Which account the account picklist was opened for: "From" or "To".
    Private Picking As String = ""

    Private Sub TransferForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CalendarActivate(Me)
    End Sub

    Public Overrides Sub PrepMe()
        ' A new transfer opens dated today. DoTransfer puts 0 in the amount box of a new one.
        If PaymentDate.Text = "" Then PaymentDate.Text = Date.Now.ToString("dd/MM/yy")
        If GetCurrency(PaymentAmount.Text) = 0 Then PaymentAmount.Text = "" Else MakeLikeMoney(PaymentAmount)
        FromAccount.Text = GetAccount(GetInteger(FromAccountID.Text), False)
        ToAccount.Text = GetAccount(GetInteger(AccountID.Text), False)
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what
            Case "Account"
                Dim aid As Integer = GetInteger(id)
                If Picking = "From" Then
                    FromAccountID.Text = aid.ToString
                    FromAccount.Text = GetAccount(aid, False)
                Else
                    AccountID.Text = aid.ToString
                    ToAccount.Text = GetAccount(aid, False)
                End If
        End Select
    End Sub

    Private Sub ChooseFromBut_Click(sender As Object, e As EventArgs) Handles ChooseFromBut.Click
        Picking = "From"
        DoPicklist(PickMode.PM_Accounts, False, "", FormID, GetInteger(FromAccountID.Text))
    End Sub

    Private Sub ChooseToBut_Click(sender As Object, e As EventArgs) Handles ChooseToBut.Click
        Picking = "To"
        DoPicklist(PickMode.PM_Accounts, False, "", FormID, GetInteger(AccountID.Text))
    End Sub

    Private Sub ChangeDateBut_Click(sender As Object, e As EventArgs) Handles ChangeDateBut.Click
        CalendarSelector(Me, PaymentDate)
    End Sub

    Private Sub PaymentAmount_LostFocus(sender As Object, e As EventArgs) Handles PaymentAmount.LostFocus
        MakeLikeMoney(PaymentAmount)
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If SaveTransfer() Then FinishForm(Me, "Transfer Update", GetInteger(PaymentID.Text))
    End Sub

    ''' <summary>
    ''' Undoes the transfer's old postings, saves the record and posts it again, all in one
    ''' database transaction. A transfer that belongs to a deposit brings the deposit up to date.
    ''' </summary>
    Private Function SaveTransfer() As Boolean
        MakeLikeMoney(PaymentAmount)

        If Not ValidID(FromAccountID.Text) Then
            MyMsgBox("You must select the account to transfer from.")
            Return False
        End If
        If Not ValidID(AccountID.Text) Then
            MyMsgBox("You must select the account to transfer to.")
            Return False
        End If
        If GetInteger(FromAccountID.Text) = GetInteger(AccountID.Text) Then
            MyMsgBox("The two accounts must be different.")
            Return False
        End If
        If GetMyDateFromString(PaymentDate.Text) = 0 Then
            MyMsgBox("You must enter a valid date.")
            MyControlFocus(PaymentDate)
            Return False
        End If
        If GetCurrency(PaymentAmount.Text) = 0 Then
            MyMsgBox("You must enter the amount to transfer.")
            MyControlFocus(PaymentAmount)
            Return False
        End If

        Dim SaveID As Integer = GetInteger(PaymentID.Text)
        Dim DepID As Integer = GetInteger(DepositID.Text)

        If Not MyBeginTransaction("Transfer") Then Return False

        Dim ok As Boolean = True
        If ValidID(SaveID) Then ok = TransactionTransferUndo(SaveID)
        If ok Then ok = UpdateForm(Me)
        If ok Then ok = TransactionTransfer(GetInteger(PaymentID.Text))
        If ok And ValidID(DepID) Then ok = DepositUpdate(DepID)

        If ok Then
            MyCommit("Transfer")
            PickListIsOld(PickMode.PM_Accounts)
            SaveOriginalValues()
            Return True
        End If

        MyRollback("Transfer")
        PaymentID.Text = SaveID.ToString
        Return False
    End Function

End Class
