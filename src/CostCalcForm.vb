Imports TenTec.Windows.iGridLib

Public Class CostCalcForm
    ''' <summary>
    ''' Accounts.CostClass sorts a direct cost into the labour (1), parts (2) or other (3) costs
    ''' of the KPI report and the financial summary. The names are the KPI report's rows, in
    ''' class order.
    ''' </summary>
    Private ReadOnly ClassNames As String() = {"Labour", "Parts", "Other"}
    Private Const ClassCol = 3
    Private Const OldClassCol = 4

    Public Overrides Sub PrepMe()
        SetupCCGrid()
        LoadCostClasses()
    End Sub

    Private Sub SetupCCGrid()
        SetupGridFromArray(CCGrid, {"_AccountID", "Account", "Account Type", "Class", "_OldClass"})

        CCGrid.Cols(1).CellStyle.ReadOnly = iGBool.True
        CCGrid.Cols(2).CellStyle.ReadOnly = iGBool.True

        Dim DD As New iGDropDownList
        For Each S As String In ClassNames
            DD.Items.Add(S)
        Next
        CCGrid.Cols(ClassCol).CellStyle.Type = iGCellType.DropDownList
        CCGrid.Cols(ClassCol).CellStyle.DropDownControl = DD
    End Sub

    Private Sub LoadCostClasses()
        Dim DT As DataTable = Nothing

        CCGrid.Rows.Clear()

        ' The reports read a class from every cost of goods account (type 9), and from the wages
        ' account and its sub-accounts among the expenses (types 10 and 12).
        If MySQLQuickQuery("Select Accounts.AccountID,Accounts.SubOfID,Account,AccountType,Accounts.AccountTypeID,CostClass FROM Accounts INNER JOIN AccountTypes ON Accounts.AccountTypeID = AccountTypes.AccountTypeID WHERE Accounts.AccountTypeID = 9 OR ((Accounts.AccountTypeID = 10 OR Accounts.AccountTypeID = 12) AND (Accounts.AccountID = @Wages OR Accounts.SubOfID = @Wages)) ORDER BY FullAccount", DT, False, New Dictionary(Of String, Object) From {{"@Wages", Acc_Wages}}) Then
            For I = 0 To DT.Rows.Count - 1
                Dim DR As DataRow = DT.Rows(I)

                ' An unset class shows the one the reports fall back to.
                Dim CC As Integer = GetInteger(DR("CostClass"))
                If CC < 1 Or CC > 3 Then
                    If DR("AccountTypeID") <> 9 Then
                        CC = 1
                    ElseIf DR("AccountID") = Acc_COGS Or DR("SubOfID") = Acc_COGS Then
                        CC = 2
                    Else
                        CC = 3
                    End If
                End If

                Dim Row = CCGrid.Rows.Add
                Row.Cells(0).Value = DR("AccountID")
                Row.Cells(1).Value = DR("Account")
                If ValidID(DR("SubOfID")) Then Row.Cells(1).Value = "      - " & DR("Account")
                Row.Cells(2).Value = DR("AccountType")
                Row.Cells(ClassCol).Value = ClassNames(CC - 1)
                Row.Cells(OldClassCol).Value = CC
            Next
        End If
        CleanupDT(DT)
    End Sub

    Private Sub SaveCostClasses()
        For I = 0 To CCGrid.Rows.Count - 1
            Dim CC As Integer = Array.IndexOf(ClassNames, CStr(CCGrid.CellValues(I, ClassCol))) + 1
            If CC > 0 AndAlso CC <> GetInteger(CCGrid.CellValues(I, OldClassCol)) Then
                MySQLExecute("UPDATE Accounts SET CostClass = @CC WHERE AccountID = @AID", False, "", False, New Dictionary(Of String, Object) From {{"@CC", CC}, {"@AID", GetInteger(CCGrid.CellValues(I, 0))}})
            End If
        Next
    End Sub

    Private Sub TechCostBut_Click(sender As Object, e As EventArgs) Handles TechCostBut.Click
        ' The efficiency report shares the costs of these accounts among the technicians.
        GoToUniqueForm(GetType(TechCostForm), True, FormID)
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        SaveCostClasses()
        Me.Close()
    End Sub

End Class
