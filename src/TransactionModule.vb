Imports Automation.Glob

Partial Module TransactionModule

    Private QUIET_ERROR_MODE As Boolean

    Private ERROR_MESSAGE As String

    Private TransStarting As Boolean

    Private TransErrNum As Integer
    Private TransErrDesc As String
    ''' <summary>
    ''' The list lives at module level and survives between calls. Clear it before collecting a new
    ''' set of allocations.
    ''' </summary>
    Private Sub InitAlloc()
        Alloc.Clear()
    End Sub
    Private Sub SetTransactionError(ErrNum As Integer, ErrDesc As String)
        ' A number and a description are both required. If either is missing, the previously
        ' stored error stays in place.
        If (ErrNum <> 0 And ErrDesc <> "") Then

            TransErrNum = ErrNum
            TransErrDesc = ErrDesc

        End If


    End Sub
    Private Sub ClearTransactionError()
        TransErrNum = 0
        TransErrDesc = ""
    End Sub

    Private Alloc As New List(Of AllocType)

    Private Sub AddAlloc(id As Integer, amt As Decimal)

        'Add an allocation amount to the list of allocations
        Dim i As Integer

        ' A zero amount is dropped before the ID check, so id 0 with amount 0 passes silently.
        If (amt = 0) Then Exit Sub

        If (id = 0) Then
            Err.Raise(40, "Automation Client", "Invalid allocation")
            Exit Sub
        End If

        ' Repeated IDs merge into one entry. AddAlloc(5, 10) followed by AddAlloc(5, -4) leaves a
        ' single entry of 6.
        For i = 0 To Alloc.Count - 1
            If (Alloc(i).id = id) Then
                Alloc(i).amt += amt
                Exit Sub
            End If
        Next
        Alloc.Add(New AllocType With {.id = id, .amt = amt})

    End Sub


    ''' <summary>
    ''' An empty list totals 0.
    ''' </summary>
    Private Function GetTotalAlloc() As Decimal

        'Add all allocations to get the total allocation
        Dim i As Integer
        Dim tot As Decimal

        tot = 0

        For i = 0 To Alloc.Count - 1
            tot += Alloc(i).amt
        Next

        Return tot

    End Function


#Region "INITIALISATION"

    Public Sub InitAccounts(Optional quiet As Boolean = False)

        Dim ADT As DataTable
        Dim ATDT As DataTable
        Dim ATs As Dictionary(Of String, Integer)
        Dim i As Integer

        ' There are two types of accounts - PARENTS and CHILDREN
        ' parents, for instance, could be "accounts receivable", "accounts payable", "inventory asset" etc.
        ' while childen could be the way these account classifications are broken down - eg coles, woolies, ibm etc
        ' each ACCOUNT has an ACCOUNT TYPE. This is how it is classified - eg Income, Expense, Bank, Supplier, Client
        ' There's a list of account types that is defined in the table 'AccountTypes'
        ' the accounts, however, are listed in the 'Accounts' table, and for accounts only have the 'AccountTypeID' field that points to this
        ' the function InitAccount does two things - 1) finds the AccountID value of the chosen account based on the parents name
        ' and 2) creates the parent/child relationship if one is specified

        ' EG Sometimes an account can exist without the need for a parent, although it would be suggested that you should always have 
        ' one and then just in case
        ' Eg. step 1. account 'Motor Vehicles' doesn't exist (first call to InitAccount) - so create it
        ' call InitAccount(ADT,"Motor Vehicles"..., 0,"")

        ' Eg. step 2.  account "Mitsubishi Triton" which 'Motor Vehicles' as a parent, but neither are created yet.
        ' call InitAccount(ADT,"Mitsubishi Triton"..., Call InitAccount(ADT,"Motor Vehicles"...,0,""),"Motor Vehicles")

        ' This will check to see if Mitsubishi does not exist, and its parent also doesn't exist - will create parent and child account
        ' It will return the AccountID of the child, however, not the parent.

        ADT = MySQLGetDataTable("Select * FROM Accounts", False)

        ' This exits before any Acc_ variable is assigned, so they keep their earlier values.
        If (Not DTHasResults(ADT, False)) Then

            MyMsgBox("Error - unable to initialise accounts (Accounts table).", "Automation", False, "")

            Exit Sub

        End If


        ' Account types such as Income, Expense etc
        ' To make it simpler to reference values from this table, I put into a dictionary,
        ' allowing for quick lookup (especially with many values) in a non-sequential manner
        ATDT = MySQLGetDataTable("Select * from AccountTypes", False)

        If (Not DTHasResults(ATDT, False)) Then

            MyMsgBox("Error - unable to initialise accounts (AccountTypes table).", "Automation", False, "")
            Exit Sub

        End If

        ATs = New Dictionary(Of String, Integer)

        For i = 0 To ATDT.Rows.Count - 1
            ' Duplicate AccountType names make Add throw, unlike InitPayroll, which skips
            ' duplicates.
            ATs.Add(ATDT.Rows(i).Item("AccountType"), CInt(ATDT.Rows(i).Item("AccountTypeID")))
        Next

        CleanupDT(ATDT)

        ' Each ATs lookup throws KeyNotFoundException if that type name is absent from
        ' AccountTypes. ADT is loaded once and not refreshed, so each name must be initialised
        ' only once per run.
        Acc_Parts = InitAccount(ADT, "Parts", "Income", ATs("Income"))
        Acc_Labour = InitAccount(ADT, "Labour", "Income", ATs("Income"))
        Acc_AR = InitAccount(ADT, "Accounts Receivable", "Accounts Receivable", ATs("Accounts Receivable"))
        Acc_AP = InitAccount(ADT, "Accounts Payable", "Accounts Payable", ATs("Accounts Payable"))
        Acc_COGS = InitAccount(ADT, "Cost Of Goods Sold", "Cost Of Goods Sold", ATs("Cost Of Goods Sold"))
        Acc_NIPur = InitAccount(ADT, "Non-Inventory Purchases", "Other Current Asset", ATs("Other Current Asset"))
        Acc_IA = InitAccount(ADT, "Inventory Asset", "Other Current Asset", ATs("Other Current Asset"))

        Acc_UF = InitAccount(ADT, "Undeposited Funds", "Other Current Asset", ATs("Other Current Asset"))

        'if the cash on hand doesn't have a subaccount (we will assume its the bank account because that's how it will be in most cases)
        'it should still work, if have more than one bank account, then they will use a subaccount, so this account should always be in the list
        Acc_COH = InitAccount(ADT, "Cash On Hand", "Bank", ATs("Bank"))

        Acc_WIP = InitAccount(ADT, "Work In Progress", "Income", ATs("Income"))

        Acc_Wages = InitAccount(ADT, "Wages", "Expense", ATs("Expense"))
        Acc_PL = InitAccount(ADT, "Payroll Liability", "Other Current Liability", ATs("Other Current Liability"))

        'PAYGW, superannuation will usually be a two step process. Its highly like that suppliyes just use the PAYGW, General Super accounts (set up as child of "Payroll Liability") and not give subcontractor super its own account
        'rather than make things difficult, it will be easier to have these accounts as a child of "Payroll Liability" and have a separate one for "Tax Payable" and GST

        Acc_Super = InitAccount(ADT, "Superannuation", "Other Current Liability", ATs("Other Current Liability"), Acc_PL, "Payroll Liability")

        Acc_TP = InitAccount(ADT, "Tax Payable", "Other Current Liability", ATs("Other Current Liability"))
        Acc_PAYGWith = InitAccount(ADT, "PAYG Withholding", "Other Current Liability", ATs("Other Current Liability"), Acc_TP, "Tax Payable")
        Acc_PAYGInst = InitAccount(ADT, "PAYG Installments", "Other Current Liability", ATs("Other Current Liability"), Acc_TP, "Tax Payable")
        Acc_TPG = InitAccount(ADT, "GST", "Other Current Liability", ATs("Other Current Liability"), Acc_TP, "Tax Payable")

        ' OBE should be systemwide (there should only be 1) because this is the adjuster when changing opening balances (and how the books get to their base point .... ie no events - just initial set of balances that the books start with)
        ' does not have a tax code as a rule because is used to construct the accounts (all other transactions are on top of this)
        ' when initialising an account, you don't want some changes or conditions to have effect that may not be appropriate (ie sending an email when adding in other levels involved in approving credit etc)
        ' so this way you create a transaction, assign it to opening balance and Overdraft, post it - then everything else is done normally

        Acc_OBalE = InitAccount(ADT, "Opening Balance Equity", "Equity", ATs("Equity"))
        Acc_OE = InitAccount(ADT, "Other Expenses", "Other Expense", ATs("Other Expense"))
        Acc_ComTax = InitAccount(ADT, "Company Tax", "Other Expense", ATs("Other Expense"), Acc_OE, "Other Expenses")
        Acc_Disc = InitAccount(ADT, "Discount", "Income", ATs("Income"))
        Acc_CCSC = InitAccount(ADT, "Credit Card Surcharge", "Other Income", ATs("Other Income"))

        Acc_BAG = InitAccount(ADT, "Banking Adjustments Gain", "Other Income", ATs("Other Income"))
        Acc_BAL = InitAccount(ADT, "Banking Adjustments Loss", "Expense", ATs("Expense"))
        Acc_IAG = InitAccount(ADT, "Inventory Adjustments Gain", "Income", ATs("Income"))
        Acc_IAL = InitAccount(ADT, "Inventory Adjustments Loss", "Expense", ATs("Expense"))

        ' The Control value is written only while it is still 0, so an adjustment account already
        ' chosen there keeps precedence. The UPDATE has no WHERE clause and sets every Control
        ' row.
        If (IAG = 0) Then
            MySQLExecute("UPDATE Control SET IAG = " & Acc_IAG, False, "", False)
            IAG = Acc_IAG
        End If

        If (IAL = 0) Then
            MySQLExecute("UPDATE Control SET IAL = " & Acc_IAL, False, "", False)
            IAL = Acc_IAL
        End If

        Acc_LR = InitAccount(ADT, "Loyalty Redemptions", "Income", ATs("Income"))
        Acc_Round = InitAccount(ADT, "Rounding", "Other Income", ATs("Other Income"))

        TC_CAP = GetTaxCodeID("CAP", quiet)

        CleanupDT(ADT)

    End Sub

    Public Sub InitPayroll()

        Dim ITDT As DataTable
        Dim ITs As New Dictionary(Of String, Integer)
        Dim tmp As Integer

        ' Resetting to 0 first means a pay type missing from the table reads as 0 rather than
        ' keeping a value from an earlier call.
        PR_Sick = 0
        PR_Hol = 0
        PR_RDO = 0
        PR_LSL = 0
        PR_Tax = 0
        PR_Super = 0
        PR_Super2 = 0

        'PayTypes
        ITDT = MySQLGetDataTable("Select * from PayTypes", False)

        If (DTHasResults(ITDT, False)) Then

            For i = 0 To ITDT.Rows.Count - 1
                ' If PayType names repeat, the first row wins. Later lookups match names exactly,
                ' including case.
                If (Not ITs.ContainsKey(ITDT.Rows(i).Item("PayType"))) Then
                    ITs.Add(ITDT.Rows(i).Item("PayType"), CInt(ITDT.Rows(i).Item("PayTypeID")))
                End If
            Next

        Else

            MyMsgBox("Error - unable to initialise payroll.", "Automation", False, "")

            ' With an empty table, every PR_ value stays 0.
            Exit Sub

        End If

        If ITs.TryGetValue("Sick pay", tmp) Then PR_Sick = tmp
        If ITs.TryGetValue("Holiday pay", tmp) Then PR_Hol = tmp
        If ITs.TryGetValue("Rostered Days Off", tmp) Then PR_RDO = tmp
        If ITs.TryGetValue("Long Service Leave", tmp) Then PR_LSL = tmp
        If ITs.TryGetValue("Income tax", tmp) Then PR_Tax = tmp
        If ITs.TryGetValue("Employer super contribution", tmp) Then PR_Super = tmp
        If ITs.TryGetValue("Employee super contribution", tmp) Then PR_Super2 = tmp

        CleanupDT(ITDT)
        ITs.Clear()

    End Sub

#End Region

    ' extract string names
    Public Function GetTransactionTypeString(TT As TransactionType) As String

        Select Case TT

            'used most commonly
            Case TransactionType.TT_Invoice : Return "Invoice" ' Receivable - Owed to use
            Case TransactionType.TT_Receipt : Return "Receipt" ' Payment from client/customer
            Case TransactionType.TT_Bill : Return "Bill" ' Payable - We owe this money
            Case TransactionType.TT_BillPayment : Return "Bill Payment" ' Payment to supplier
            Case TransactionType.TT_SupplierCredit : Return "Supplier Credit" ' Return or refund from supplier - Values recorded as negative
            Case TransactionType.TT_Deposit : Return "Deposit" ' Multiple cheques/receipts are banked all on a single statement item

            'less common
            Case TransactionType.TT_Payroll : Return "Payroll"
            Case TransactionType.TT_Entry : Return "Entry" ' Changes to non-account values from original receipt
            Case TransactionType.TT_Transfer : Return "Transfer" ' Money moved between two bank accounts
            Case TransactionType.TT_ClientCredit : Return "Credit Memo" ' credit memo issued to reduce client balance

            ' Stock modifications
            Case TransactionType.TT_StockTake : Return "Stock Take" ' used to set *correct* stock values
            Case TransactionType.TT_InvAdjust : Return "Inv. Adjustment" ' used to record Extra value above/below average cost (cfwd, lost)

            ' backward compatibility
            Case Else : Return "Unknown (" & TT.ToString & ")"

        End Select


    End Function

    ' extract single letter types
    Private Function GetTransactionAccountTypeString(AccType As String) As String

        Select Case AccType

            Case "A" : Return "Account"

            Case "C" : Return "Client"

            Case "S" : Return "Supplier"

            ' Lowercase codes mean the party has no balance to keep. Matching is case-sensitive.
            Case "a", "c", "s" : Return ""

            Case Else : Return "Unknown"

        End Select


    End Function

    Public Function InitAccount(ADT As DataTable, AccName As String, AccType As String, AccTypeID As Integer, Optional SubOfID As Integer = 0, Optional SubOfName As String = "") As Integer

        'This will create a link to an account (if it exists) or automatically create a link to it (if it doesnt)
        'this primarily uses the account name to retrieve a numerical value of the account
        'this is important because many accounts are within transactions, enabling the system to differentiate the different accounts from each other

        Dim aid As Integer = 0
        Dim i As Integer
        Dim newFull As String


        'Go through each account and check for AccountName
        For i = 0 To ADT.Rows.Count - 1
            ' Only rows flagged System = 1 match. A user account with the same name is ignored,
            ' and a separate system account gets inserted.
            If (ADT.Rows(i).Item("Account") = AccName) And (ADT.Rows(i).Item("System") = 1) Then

                aid = ADT.Rows(i).Item("AccountID")

                ' An existing account is re-parented only when both the parent ID and the name are
                ' given and the stored parent differs. FullAccount is rebuilt to match, e.g. "Tax
                ' Payable - GST".
                If ((SubOfID <> 0 And SubOfName <> "") And ADT.Rows(i).Item("SubOfID") <> SubOfID) Then

                    newFull = SubOfName & " - " & AccName

                    MySQLExecute("UPDATE Accounts SET SubOfID = " & SubOfID & ", FullAccount = " & CreateMySQLQueryString(newFull) & " WHERE AccountID = " & aid, False, "", False)

                End If

                Return aid

            End If
        Next

        'If not found then create it
        newFull = AccName
        If (SubOfID <> 0 And SubOfName <> "") Then

            newFull = SubOfName & " - " & AccName
        End If

        ' New accounts are always flagged System. SubOfID stays 0 for top-level accounts.
        If (MySQLExecute("INSERT INTO Accounts (Account,FullAccount,AccountTypeID,SubOfID,System) VALUES (" & CreateMySQLQueryString(AccName) & "," & CreateMySQLQueryString(newFull) & "," & AccTypeID & "," & SubOfID & ",True)", False, "", False) = -1) Then
            ' On failure this returns 0, and that 0 is what the caller stores as the account ID.
            MyMsgBox("Warning - Unable to create system account '" & AccName & "' - insert query failed.", "Automation", False, "")
        Else
            aid = MySQLGetLastID()
        End If

        Return aid
    End Function

    Public Function GetTaxCodeID(TCName As String, Optional quiet As Boolean = False) As Integer

        'Finds ID of the named tax code
        Dim tdt As DataTable

        ' Only System tax codes are searched, and the first row is taken. A missing code returns
        ' 0; quiet suppresses only the warning.
        tdt = MySQLGetDataTable("Select TaxCodeID from TaxCodes WHERE System = True AND TaxCode = " & CreateMySQLQueryString(TCName), False)
        If (DTHasResults(tdt, False)) Then
            GetTaxCodeID = tdt.Rows(0).Item("TaxCodeID")
        Else
            If Not quiet Then MyMsgBox("WARNING - Unable to find system tax code: " & TCName, "Automation", False, "")
            GetTaxCodeID = 0
        End If
        CleanupDT(tdt)

    End Function

    Private Function GetPayroll(pname As String) As Integer

        'Finds ID of the named payroll type
        Dim tdt As DataTable
        Dim val As Integer = 0

        ' Same rules as GetTaxCodeID, except the warning is always shown.
        tdt = MySQLGetDataTable("SELECT PayTypeID FROM PayTypes WHERE System = True AND PayType = " & CreateMySQLQueryString(pname), False)
        If (DTHasResults(tdt, False)) Then
            val = tdt.Rows(0).Item("PayTypeID")
        Else
            MyMsgBox("WARNING - Unable to find system payroll type: " & pname, "Automation", False, "")
        End If
        CleanupDT(tdt)

        Return val
    End Function


#Region "The black box"

    Private Function AdjustBalance(TAT As String,
                                   id As Integer,
                                   amt As Decimal,
                                   IsAccrual As Boolean,
                                   IsCash As Boolean,
                                   Optional ByRef ApplySQL As String = "n/a") As Boolean

        ' Takes the transaction account type (A = Account, S = Supplier, C = Client etc) and
        ' id and converts it into what amount to the table and field ID that it belongs to
        ' ie. Accounts/AccountID; Suppliers/SupplierID etc
        ' and updates the balance of the account (regardless of whether it is a debit or credit (negative or positive)

        Dim ret As Boolean = False
        Dim SQL As String
        Dim i As Integer

        'allow us to access the adjust balance of any of the relevent table by converting single character type to long IDs
        Dim TType As String

        'field name
        Dim FN As String

        TType = GetTransactionAccountTypeString(TAT)

        'ignore check if set to empty
        If (TType = "Unknown") Then
            Exit Function
        ElseIf (TType = "") Then
            'return true cos valid has been specified
            Return True
        End If

        'NOTE:  do NOT use on error here ....
        For i = 1 To 2


            FN = ""

            If (i = 1) Then

                If (IsAccrual) Then
                    FN = "CurrentBalance"
                End If

            ElseIf (i = 2) Then

                If (IsCash) Then
                    FN = "CurrentCashBalance"
                End If

            End If

            If (FN <> "") Then

                ' For a client it builds "UPDATE Clients SET CurrentBalance = CurrentBalance +
                ' -25.5 WHERE ClientID = 12". The table is the type name plus "s", and the key is
                ' the type name plus "ID". A negative amount gives "+ -", which is still valid
                ' SQL.
                SQL = "UPDATE " & TType & "s SET " & FN & " = " & FN & " + " & amt & " WHERE " & TType & "ID = " & id

                ' "n/a" is the sentinel for running the statement immediately. Any other value,
                ' even empty, means the statement is appended to the ByRef batch and nothing runs
                ' yet.
                If (ApplySQL <> "n/a") Then
                    AddToBatchSQL(SQL, ApplySQL, False, False)
                Else
                    ' Exactly one row must change. A missing id affects zero rows and makes the
                    ' whole call return False.
                    If (MySQLExecute(SQL, False, "", False) <> 1) Then
                        Exit Function
                    End If
                End If
            End If

        Next

        ret = True

        AdjustBalance = ret

    End Function


    Private Function ApplyTransactionRAW(TransAmount As Decimal,
                                        ReconcileID As Integer,
                                        TransDate As Integer,
                                        TransAccID As Integer,
                                        TransRef As String,
                                        IsAccrual As Boolean,
                                        IsCash As Boolean,
                                        OtherType As String,
                                        OtherID As Integer,
                                        Undo As Boolean,
                                        Optional IgnoreReconcile As Boolean = False,
                                        Optional IgnoreDateLock As Boolean = False,
                                        Optional IgnoreSummary As Boolean = False,
                                        Optional ByRef ApplySQL As String = "n/a") As Boolean

        ' THIS IS THE BLACK BOX - the real heat of the transaction
        ' This adjusts the balance of the primary account and of the other account (see AdjustBalance,
        ' which uses GetTransactionAccountTypeString to convert the single character account type into
        ' 'Supplier', 'Account' etc, which mirror's the account tables name, allowing for a dynamic
        ' account balance update query to be generated and run).

        ApplyTransactionRAW = False

        ' Every failure below, including the guard checks that raise, lands in BlackBoxErr and is
        ' raised again, so callers get an exception and never a False result.
        On Error GoTo BlackBoxErr

        Dim changeamt As Decimal

        ' Undo flips the sign. A 150.00 transaction undone adds -150.00 to each balance it
        ' touched, so an apply followed by an undo nets to zero.
        changeamt = TransAmount

        If (Undo) Then
            changeamt = changeamt * -1
        End If

        ' This reconcile guard applies to undo only. Applying a transaction that already carries a
        ' ReconcileID is not stopped here.
        If (Undo And ValidID(ReconcileID) And Not IgnoreReconcile) Then
            Err.Raise(555, "Automation Client", "Transaction has been reconciled - it cannot be changed.")
            Exit Function
        End If

        ' A LockDate of 0 means no lock. Dates compare as plain integers, so TransDate must use
        ' the same encoding as LockDate. Postings to Work In Progress are exempt and can move on
        ' or before the lock date.
        If (LockDate <> 0 And TransDate <= LockDate And Not TransAccID = Acc_WIP _
            And Not IgnoreDateLock) Then
            Err.Raise(556, "Automation Client", "Transaction is on or before the lock date.")
            Exit Function
        End If

        ' Unlike the reconcile check, this guard is not limited to undo; it also blocks applying a
        ' "-SUMMARY-" row.
        If (TransRef = "-SUMMARY-" And Not IgnoreSummary) Then
            Err.Raise(559, "Automation Client", "Attempting to undo summary transaction.")
            Exit Function
        End If

        'update primary and foreign data fields
        If (ValidID(TransAccID) And changeamt <> 0) Then
            If (Not AdjustBalance("A", TransAccID, changeamt, IsAccrual, IsCash, ApplySQL)) Then
                Err.Raise(44, "Automation Client", "Unable to adjust balance of primary account.")
                Exit Function
            End If

        End If

        If (ValidID(OtherID) And changeamt <> 0) Then
            If (Not AdjustBalance(OtherType, OtherID, changeamt, IsAccrual, IsCash, ApplySQL)) Then
                Err.Raise(45, "Automation Client", "Unable to adjust balance of secondary account.")
                Exit Function
            End If

        End If

        ApplyTransactionRAW = True
        Exit Function

BlackBoxErr:

        ' The raise below uses the stored values, so the caller sees whatever SetTransactionError
        ' kept.
        Call SetTransactionError(Err.Number, Err.Description)
        Err.Raise(TransErrNum, "Automation Client", TransErrDesc)

    End Function

    'IsCash and IsAccrual use the same test now for everything except future expansion (within each)
    Private Function ApplyTransaction(TDT As DataRow,
                                      Undo As Boolean,
                                      Optional ByVal IgnoreReconcile As Boolean = False,
                                      Optional ByVal IgnoreDateLock As Boolean = False,
                                      Optional ByVal IgnoreSummary As Boolean = False,
                                      Optional ByRef ApplySQL As String = "n/a") As Boolean

        ' CInt, CDec, CBool and CStr throw on DBNull. Every listed column must hold a value, and a
        ' failure here happens before ApplyTransactionRAW's handler is in effect.
        ApplyTransaction = ApplyTransactionRAW(CDec(TDT.Item("TransAmount")),
                                        CInt(TDT.Item("ReconcileID")),
                                        CInt(TDT.Item("TransDate")),
                                        CInt(TDT.Item("TransAccID")),
                                        CStr(TDT.Item("TransRef")),
                                        CBool(TDT.Item("IsAccrual")),
                                        CBool(TDT.Item("IsCash")),
                                        CStr(TDT.Item("OtherType")),
                                        CInt(TDT.Item("OtherID")),
                                        Undo,
                                        IgnoreReconcile,
                                        IgnoreDateLock,
                                        IgnoreSummary,
                                        ApplySQL)

    End Function


#End Region


End Module
