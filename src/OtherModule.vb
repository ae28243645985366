' Seeds and repairs the fixed records the rest of the program relies on, and stores their IDs in
' shared globals such as CashClientID and LabourServiceID. Most Setup routines follow one pattern:
' query for a marker row, insert it on a miss, query again, and give up with a message box if the
' second query is also empty. Other routines move old data into newer columns using batched SQL,
' load SQL scripts from the Data folder, or read settings into globals. The Acc_ account globals
' are joined into the insert statements, so they must hold real account IDs before those routines
' run. RemoteFileCount asks a web service how many files a job has.
Imports Automation.Glob

Module OtherModule

    ''' <summary>
    ''' The loop runs at most twice. The first pass queries, and on a miss it inserts and loops. The
    ''' second pass queries again, and if that is still empty Count reaches 2 and the sub exits.
    ''' That exit also skips the service half below, so CashServiceID stays unset.
    ''' </summary>
    Public Sub SetupCash()

        Dim T As DataTable
        Dim Count As Integer = 0

        Do
            T = MySQLGetDataTable("Select ClientID,System FROM Clients WHERE ClientCompany = 'Cash Sale'")
            If DTHasResults(T) = True Then Exit Do
            Count += 1
            If Count >= 2 Then
                MyMsgBox("ERROR - Unable to create Cash Sale Client.")
                Exit Sub
            End If
            MySQLExecute("INSERT INTO Clients (ClientCompany,FullClientCompany,PPFP,PPMech,PPLabour,PPParts,Hidden,System) VALUES ('Cash Sale','Cash Sale',1,1,1,1,True,True)")
        Loop
        ' Once the loop ends, T has at least one row. If there are duplicates, the first row is
        ' used.
        CashClientID = T.Rows(0).Item("ClientID")
        ' An existing row may lack the System flag, so it is promoted here. MySQL stores True as
        ' 1, so 0 means the flag is off.
        If T.Rows(0).Item("System") = 0 Then
            MySQLExecute("UPDATE Clients SET System = True WHERE ClientID = " & CashClientID.ToString)
        End If
        CleanupDT(T)

        ' The counter is reset so the service lookup gets its own two attempts.
        Count = 0
        Do
            T = MySQLGetDataTable("Select ServiceID,System from Services WHERE Code = 'CASH'")
            If DTHasResults(T) = True Then Exit Do
            Count += 1
            If Count >= 2 Then
                MyMsgBox("ERROR - Unable to create Cash Sale Service.")
                Exit Sub
            End If
            ' Acc_Labour is joined in as a bare number, and the tax code is fixed at 1.
            MySQLExecute("INSERT INTO Services (Code,Service,Hidden,System,AccountID,TaxCodeID) VALUES ('CASH','Cash Sale',True,True," & Acc_Labour & ",1)")
        Loop
        CashServiceID = T.Rows(0).Item("ServiceID")
        If T.Rows(0).Item("System") = 0 Then
            MySQLExecute("UPDATE Services SET System = True WHERE ServiceID = " & CashServiceID)
        End If
        CleanupDT(T)

    End Sub

    ''' <summary>
    ''' Uses the same query, insert, re-query pattern as SetupCash, for the CHARGE service only.
    ''' </summary>
    Public Sub SetupCharge()
        Dim T As DataTable
        Dim Count As Integer = 0

        Do
            T = MySQLGetDataTable("Select ServiceID,System from Services WHERE Code = 'CHARGE'")
            If DTHasResults(T) = True Then Exit Do
            Count += 1
            If Count >= 2 Then
                MyMsgBox("ERROR - Unable to create Charge Invoice Service.")
                Exit Sub
            End If
            MySQLExecute("INSERT INTO Services (Code,Service,Hidden,System,AccountID,TaxCodeID) VALUES ('CHARGE','Charge Invoice',True,True," & Acc_Labour & ",1)")
        Loop
        ChargeServiceID = T.Rows(0).Item("ServiceID")
        If T.Rows(0).Item("System") = 0 Then
            MySQLExecute("UPDATE Services SET System = True WHERE ServiceID = " & ChargeServiceID)
        End If
        CleanupDT(T)
    End Sub

    ''' <summary>
    ''' Uses the same two-attempt pattern for the CREDIT service. Its ID ends up in CreditServiceID.
    ''' </summary>
    Public Sub SetupCredit()

        Dim T As DataTable
        Dim Count As Integer = 0

        Do
            T = MySQLGetDataTable("Select ServiceID,System from Services WHERE Code = 'CREDIT'")
            If DTHasResults(T) = True Then Exit Do
            Count += 1
            If Count >= 2 Then
                MyMsgBox("ERROR - Unable to create Credit Memo Service.")
                Exit Sub
            End If
            MySQLExecute("INSERT INTO Services (Code,Service,Hidden,System,AccountID,TaxCodeID) VALUES ('CREDIT','Credit Memo', True,True," & Acc_Labour & ",1)")
        Loop
        CreditServiceID = T.Rows(0).Item("ServiceID")
        If T.Rows(0).Item("System") = 0 Then
            MySQLExecute("UPDATE Services SET System = True WHERE ServiceID = " & CreditServiceID)
        End If
        CleanupDT(T)

    End Sub

    ''' <summary>
    ''' Makes sure both a discount service and a discount part exist. Both are posted to Acc_Disc
    ''' rather than the labour account.
    ''' </summary>
    Public Sub SetupDiscount()
        Dim T As DataTable
        Dim Count As Integer = 0

        Do
            T = MySQLGetDataTable("Select ServiceID,System from Services WHERE Code = 'DISCOUNT'")
            If DTHasResults(T) = True Then Exit Do
            Count += 1
            If Count >= 2 Then
                MyMsgBox("ERROR - Unable to create Discount service.")
                Exit Sub
            End If
            MySQLExecute("INSERT INTO Services (Code,Service,Hidden,System,AccountID,TaxCodeID) VALUES ('DISCOUNT','Labour discount', True,True," & Acc_Disc & ",1)")
        Loop
        DiscountServiceID = T.Rows(0).Item("ServiceID")
        If T.Rows(0).Item("System") = 0 Then
            ' An existing row that was not flagged System is also renamed to the standard name.
            ' Rows already flagged keep whatever name they have.
            MySQLExecute("UPDATE Services SET System = True, Service = 'Labour discount' WHERE ServiceID = " & DiscountServiceID)
        End If
        CleanupDT(T)

        ' This step is reached only if the service step succeeded. A failure there exits before
        ' the part is checked.
        Count = 0
        Do
            ' The part must match both the number and the 'Catalog' type. A same-numbered part of
            ' another type does not count, so a new Catalog part is inserted beside it.
            T = MySQLGetDataTable("Select PartID,System from Parts WHERE PartNumber = 'Parts discount' and PartType = 'Catalog'")
            If DTHasResults(T) = True Then Exit Do
            Count += 1
            If Count >= 2 Then
                MyMsgBox("ERROR - Unable to create Discount part.")
                Exit Sub
            End If
            MySQLExecute("INSERT INTO Parts (PartNumber,Part,Hidden,System,PartType,AccountID,COGSAccountID,TaxCodeID) VALUES ('Parts discount','Parts discount', True,True,'Catalog'," & Acc_Disc & "," & Acc_COGS & ",1)")
        Loop
        DiscountPartID = T.Rows(0).Item("PartID")
        If T.Rows(0).Item("System") = 0 Then
            MySQLExecute("UPDATE Parts SET System = True WHERE PartID = " & DiscountPartID)
        End If

        CleanupDT(T)

    End Sub

    Public Sub SetupDynamic()
        Dim T As DataTable
        Dim Count As Integer = 0

        Do
            T = MySQLGetDataTable("Select ServiceID,System from Services WHERE Code = 'DYNAMIC'")
            If DTHasResults(T) = True Then Exit Do
            Count += 1
            If Count >= 2 Then
                MyMsgBox("ERROR - Unable to create Dynamic Rewards service.")
                Exit Sub
            End If
            ' The service is seeded with a price of 50, with tax marked as included.
            MySQLExecute("INSERT INTO Services (Code,Service,Hidden,System,AccountID,Price1,TaxIncluded,TaxCodeID) VALUES ('DYNAMIC','Dynamic Rewards gift card',  True,True," & Acc_Labour & ",50,True,1)")
        Loop
        DynamicServiceID = T.Rows(0).Item("ServiceID")
        If T.Rows(0).Item("System") = 0 Then
            MySQLExecute("UPDATE Services SET System = True WHERE ServiceID = " & DynamicServiceID)
        End If
        CleanupDT(T)
    End Sub


    Public Sub SetupCCSC()
        ' The check requires System = True. A same-named account without the flag is not counted,
        ' so a second, flagged account is inserted next to it.
        If MySQLCheckQuery("Select AccountID from Accounts WHERE Account = 'Credit Card Surcharge' AND System = True") = False Then
            MySQLExecute("INSERT INTO Accounts (Account,FullAccount,AccountTypeID,System) VALUES ('Credit Card Surcharge','Credit Card Surcharge',11,True)")
        End If
    End Sub

    Public Sub SetupRounding()
        If MySQLCheckQuery("Select AccountID from Accounts WHERE Account = 'Rounding' AND System = True") = False Then
            MySQLExecute("INSERT INTO Accounts (Account,FullAccount,AccountTypeID,System) VALUES ('Rounding','Rounding',11,True)")
        End If
    End Sub

    Public Sub SetupSpecialParts()

        ' These checks match only the Part name, with no System filter. Any existing part of that
        ' name, flagged or not, stops the insert.
        If MySQLCheckQuery("Select PartID from Parts WHERE Part = 'Opening Balance Creditors'") = False Then
            MySQLExecute("INSERT INTO Parts (Part,PartNumber,PartType,AccountID,COGSAccountID,TaxCodeID,System,Hidden) VALUES ('Opening Balance Creditors','', 'Other'," & Acc_OBalE & "," & Acc_COGS & ",1,True,True)")
        End If
        If MySQLCheckQuery("Select PartID from Parts WHERE Part = 'Opening Balance Debtors'") = False Then
            MySQLExecute("INSERT INTO Parts (Part,PartNumber,PartType,AccountID,COGSAccountID,TaxCodeID,System,Hidden) VALUES ('Opening Balance Debtors','DEBTORS', 'Catalog'," & Acc_OBalE & "," & Acc_COGS & ",1,True,True)")
        End If

    End Sub

    Public Sub SetupLoyalty()

        Dim T As DataTable
        Dim Count As Integer = 0

        Do
            ' The lookup uses PartNumber 'Loyalty', while the inserted row's Part name is
            ' 'Redemption'.
            T = MySQLGetDataTable("Select PartID,COGSAccountID FROM Parts WHERE PartNumber = 'Loyalty'")
            If DTHasResults(T) = True Then Exit Do
            Count += 1
            If Count >= 2 Then
                MyMsgBox("ERROR - Unable to create Loyalty part.")
                Exit Sub
            End If
            MySQLExecute("INSERT INTO Parts (Part,PartNumber,PartType,Hidden,System,AccountID,COGSAccountID) VALUES ('Redemption','Loyalty','Special',True,True," & Acc_LR & "," & Acc_COGS & ")")
        Loop
        LoyaltyPartID = T.Rows(0).Item("PartID")
        ' The update repairs only rows whose COGS account is still 0. A row pointing at a
        ' different non-zero account is left as it is.
        If T.Rows(0).Item("COGSAccountID") <> Acc_COGS Then
            MySQLExecute("UPDATE Parts SET COGSAccountID = " & Acc_COGS & " WHERE COGSAccountID = 0 AND PartID = " & LoyaltyPartID)
        End If
        CleanupDT(T)

    End Sub

    Public Sub SetupLabour()
        Dim T As DataTable
        Dim Count As Integer = 0

        Do
            T = MySQLGetDataTable("Select ServiceID,System from Services WHERE Code = 'LAB'")
            If DTHasResults(T) = True Then Exit Do
            Count += 1
            If Count >= 2 Then
                MyMsgBox("ERROR - Unable to create Labour Service.")
                Exit Sub
            End If
            ' Unlike the other services here, Labour is not hidden. It gets the same price of 50
            ' in all three price columns.
            MySQLExecute("INSERT INTO Services (Code,Service,System,Price1,Price2,Price3,AccountID,TaxCodeID) VALUES ('LAB','Labour',True,50,50,50," & Acc_Labour & ",1)")
        Loop

        LabourServiceID = T.Rows(0).Item("ServiceID")
        If T.Rows(0).Item("System") = 0 Then
            MySQLExecute("UPDATE Services SET System = True WHERE ServiceID = " & LabourServiceID)
        End If
        ' Runs on every call but only changes services whose LRSID is still 0, pointing them at
        ' the labour service. Later calls therefore change nothing unless new zero rows appear.
        MySQLExecute("UPDATE Services SET LRSID = " & LabourServiceID & " WHERE LRSID = 0")

        CleanupDT(T)
    End Sub

    ''' <summary>
    ''' Moves vehicles' free-text Comments into the Comments table and sets HaveComments. Each
    ''' vehicle's insert and clearing update go into one batch that runs once at the end.
    ''' </summary>
    Public Sub SetupComments()
        Dim T As DataTable
        Dim SQL As String = ""

        T = MySQLGetDataTable("Select VehicleID,Comments FROM Vehicles WHERE Comments <> ''")
        If DTHasResults(T) = True Then
            For I = 0 To T.Rows.Count - 1
                ' CommentDate is the time of the move, not when the comment was first written.
                ' CreateMySQLQueryString turns the text into an SQL literal.
                AddToBatchSQL("INSERT INTO Comments (CommentDate,LinkType,LinkID,Comment) VALUES (" & GetMyDateFromDate(Now) & ",'Vehicle'," & T.Rows(I).Item("VehicleID") & "," & CreateMySQLQueryString(T.Rows(I).Item("Comments")) & ")", SQL)
                ' Clearing the column means the vehicle no longer matches the query, so running
                ' this again adds no duplicate comments.
                AddToBatchSQL("UPDATE Vehicles SET HaveComments = True, Comments = '' WHERE VehicleID = " & T.Rows(I).Item("VehicleID"), SQL)
            Next
        End If
        CleanupDT(T)
        If SQL <> "" Then
            MySQLExecute(SQL, False, "VehicleComments")
        End If
    End Sub

    ''' <summary>
    ''' Splits the old single client discount into separate parts and labour discounts.
    ''' </summary>
    Public Sub SetupClientDiscountV2()
        Dim T As DataTable
        Dim SQL As String = ""

        T = MySQLGetDataTable("Select ClientID,ClientDiscount,ClientDiscountNote FROM Clients WHERE ClientDiscount > 0")
        If DTHasResults(T) = True Then
            For I = 0 To T.Rows.Count - 1
                Dim ClientID As Integer = T.Rows(I).Item("ClientID")
                Dim D As Single = T.Rows(I).Item("ClientDiscount")
                Dim S As String = T.Rows(I).Item("ClientDiscountNote")
                ' The same rate and note go to both fields, and the old ones are cleared. For
                ' example, ClientDiscount 10 with note 'Trade' becomes parts 10 'Trade' and labour
                ' 10 'Trade', with ClientDiscount 0. Clearing it stops a rerun from matching the
                ' row again.
                AddToBatchSQL("UPDATE Clients SET ClientDiscountParts = " & D & ", ClientDiscountPartsNote = " & CreateMySQLQueryString(S) & ", ClientDiscountLabour = " & D & ", ClientDiscountLabourNote = " & CreateMySQLQueryString(S) & ", ClientDiscount = 0, ClientDiscountNote = '' WHERE ClientID = " & ClientID.ToString, SQL)
            Next
        End If
        CleanupDT(T)
        If SQL <> "" Then
            MySQLExecute(SQL, False, "ClientDiscount")
        End If
    End Sub

    ''' <summary>
    ''' Reloads the roadworthy text items from a script file, but only when the file exists and the
    ''' count of 'RW' rows is not exactly 28.
    ''' </summary>
    Public Sub SetupRoadworthy()
        Dim T As DataTable
        Dim SQL As String
        Dim Contents As String
        Dim SplitSQL() As String
        Dim I As Integer
        Dim Count As Integer
        Dim Problems As Integer = 0
        Dim Message As String
        Dim ErrMessage As String = ""
        Dim SetupFilename As String = AppDotPath() & "\Data\roadworthy.sql"

        If MyFileExists(SetupFilename) Then
            SQL = "Select Count(*) AS `Cnt` FROM TextItems WHERE Class = 'RW'"
            T = MySQLGetDataTable(SQL)
            If DTHasResults(T) Then
                Count = GetInteger(T.Rows(0).Item("Cnt"))
                ' Any count other than 28 triggers a full reload. If the count is 0 the delete is
                ' skipped, and if it is, say, 30, all 30 rows are removed before reloading.
                If Count <> 28 Then
                    If Count > 0 Then
                        SQL = "DELETE FROM TextItems WHERE Class = 'RW'"
                        MySQLExecute(SQL)
                    End If
                    Contents = MyReadFile(SetupFilename)
                    If Contents <> "" Then
                        ' Split leaves an empty or whitespace-only piece after the final
                        ' semicolon. Prepare is applied to every piece, and anything that comes
                        ' back empty is not executed.
                        SplitSQL = Split(Contents, ";")
                        If IsArray(SplitSQL) Then
                            For I = LBound(SplitSQL) To UBound(SplitSQL)
                                SQL = Prepare(SplitSQL(I))
                                If SQL <> "" Then
                                    ' A return of -1 is treated as failure. Each error message is
                                    ' flattened to one line and appended, so every failure is
                                    ' reported together in one box at the end.
                                    If MySQLExecute(SQL, True) = -1 Then
                                        Message = GetLastMySQLError()
                                        If Message <> "" Then
                                            Problems += 1
                                            Message = Replace(Message, vbCrLf, " ")
                                            If ErrMessage <> "" Then ErrMessage &= vbCrLf
                                            ErrMessage &= Message
                                        End If
                                    End If
                                End If
                            Next
                        End If
                        ' For example, two failed statements produce the heading '2 problems while
                        ' updating roadworthy.' above both messages.
                        If Problems > 0 Then MyMsgBox(ErrMessage, Problems & " problems while updating roadworthy.")
                    End If
                End If
            End If
            CleanupDT(T)
        End If
    End Sub

    ''' <summary>
    ''' Loads a checklist script for one organisation only. It runs only if the checklist's title
    ''' row is absent, so once loaded it is not run again.
    ''' </summary>
    Public Sub Setup65()
        Dim SQL As String
        Dim Contents As String
        Dim SplitSQL() As String
        Dim I As Integer
        Dim SetupFilename As String = AppDotPath() & "\Data\65.sql"

        If Organisation <> "Zalveno" Then Exit Sub
        If MyFileExists(SetupFilename) Then
            SQL = "Select * FROM TextItems WHERE Class = 'A' AND Title = '65 Point Safety Check'"
            If MySQLCheckQuery(SQL) = False Then
                Contents = MyReadFile(SetupFilename)
                If Contents <> "" Then
                    SplitSQL = Split(Contents, ";")
                    If IsArray(SplitSQL) Then
                        For I = LBound(SplitSQL) To UBound(SplitSQL)
                            SQL = Prepare(SplitSQL(I))
                            ' Unlike SetupRoadworthy, this ignores the result of each statement
                            ' and shows no errors.
                            If SQL <> "" Then MySQLExecute(SQL, True)
                        Next
                    End If
                End If
            End If
        End If
    End Sub

    Public Sub SetupOpenpay()
        ' Adds the named media type, flagged System and Receipt, unless a System row of that name
        ' already exists.
        If MySQLCheckQuery("Select MediaTypeID FROM MediaTypes WHERE MediaType = 'Openpay' AND System = True") = False Then
            MySQLExecute("INSERT INTO MediaTypes (MediaType,System,Receipt) VALUES ('Openpay',1,1)")
        End If
    End Sub

    Public Sub SetupAmpol()
        ' Same check and insert as SetupOpenpay, for a different media type name.
        If MySQLCheckQuery("Select MediaTypeID FROM MediaTypes WHERE MediaType = 'Ampol Card' AND System = True") = False Then
            MySQLExecute("INSERT INTO MediaTypes (MediaType,System,Receipt) VALUES ('Ampol Card',1,1)")
        End If
    End Sub

    Public Sub SetupCardTypes()
        Dim T As DataTable
        Dim V, M, A, D As Single

        ' Rebuilds card types 1 to 5 whenever type 1 is missing or not flagged System.
        If MySQLCheckQuery("Select True FROM CardTypes WHERE CardTypeID = 1 AND System = 1", True) = False Then
            T = MySQLGetDataTable("Select CCSC1,CCSC2,CCSC3,CCSC4 FROM Control")
            ' The surcharge rates are copied from the Control columns CCSC1 to CCSC4 into card
            ' types 1 to 4. If Control has no row, all four rates stay 0.
            If DTHasResults(T) = True Then
                V = T.Rows(0).Item("CCSC1")
                M = T.Rows(0).Item("CCSC2")
                A = T.Rows(0).Item("CCSC3")
                D = T.Rows(0).Item("CCSC4")
            End If
            CleanupDT(T)
            ' Clearing IDs 1 to 5 first lets the insert below use those explicit IDs without
            ' clashing with old rows. The debit card type always gets a surcharge of 0.
            MySQLExecute("DELETE FROM CardTypes WHERE CardTypeID >= 1 AND CardTypeID <= 5")
            MySQLExecute("INSERT INTO CardTypes (CardTypeID,CardType,Surcharge,System) VALUES " &
                         "(1,'VISA'," & V & ",1)" &
                         ",(2,'MasterCard'," & M & ",1)" &
                         ",(3,'American Express'," & A & ",1)" &
                         ",(4,'Diners Club'," & D & ",1)" &
                         ",(5,'Debit card'," & 0 & ",1)")
            ' RememberCardTypes is called only when the rows were rebuilt.
            RememberCardTypes()
        End If
    End Sub

    ''' <summary>
    ''' Adds any missing standard pay types. If PayTypes is empty it stops, because CreatePayType
    ''' needs the existing rows to compare names against.
    ''' </summary>
    Public Sub SetupPayrollSpecial()
        Dim T As DataTable

        ' T is loaded once, before any inserts. Every CreatePayType call checks names against this
        ' same snapshot, not the live table.
        T = MySQLGetDataTable("Select * from PayTypes")
        If DTHasResults(T) = False Then
            MyMsgBox("Error - Unable to setup payroll.")
            Exit Sub
        End If

        ' Calls that pass a sequence shift existing rows, so the order of these calls decides the
        ' final numbering. For example, inserting at 2 and then at 3 leaves the two new types next
        ' to each other.
        CreatePayType(T, "JobKeeper", 23)

        CreatePayType(T, "Hourly type 2", 2)
        CreatePayType(T, "Hourly type 3", 3)

        CreatePayType(T, "Overtime Sat", 8)
        CreatePayType(T, "Overtime Sun", 9)

        CreatePayType(T, "Lump sum A/R", 28)
        CreatePayType(T, "Lump sum A/T", 29)
        CreatePayType(T, "Lump sum B", 30)
        CreatePayType(T, "Lump sum D", 31)
        CreatePayType(T, "Lump sum E", 32)
        CreatePayType(T, "Lump sum W", 33)

        CreatePayType(T, "Vehicle allowance", 20)
        CreatePayType(T, "Laundry allowance", 21)
        CreatePayType(T, "Travel allowance", 22)

        ' With no sequence given, each of these is appended after the current highest sequence.
        CreatePayType(T, "Award transport payment")
        CreatePayType(T, "Cash out of leave in service")
        CreatePayType(T, "Unused leave on termination")
        CreatePayType(T, "Paid parental leave")
        CreatePayType(T, "Workers compensation")
        CreatePayType(T, "Ancillary and defence leave")

        ' The final argument 1 marks these as deductions rather than earnings.
        CreatePayType(T, "Fees", -1, 1)
        CreatePayType(T, "Workplace giving", -1, 1)
        CreatePayType(T, "Child support garnishee", -1, 1)
        ' T still holds the misspelt name, so the type is made only when no row was renamed.
        If MySQLExecute("UPDATE PayTypes SET PayType = 'Child support deduction' WHERE PayType = 'Chile support deduction'", True) < 1 Then CreatePayType(T, "Child support deduction", -1, 1)

        CleanupDT(T)
    End Sub

    ''' <summary>
    ''' Adds a pay type unless one with exactly the same name is in DT. A Sequence of -1 means
    ''' append at the end, and any other value means insert at that position.
    ''' </summary>
    Public Sub CreatePayType(DT As DataTable, PayType As String, Optional Sequence As Integer = -1, Optional Deduction As Integer = 0)
        For I = 0 To DT.Rows.Count - 1
            If DT.Rows(I).Item("PayType") = PayType Then Exit Sub
        Next
        If Sequence = -1 Then
            ' The next sequence is worked out inside the insert itself, as MAX(Sequence)+1 over
            ' the whole table.
            MySQLExecute("INSERT INTO PayTypes (PayType,Deduction,System,Sequence) SELECT " & CreateMySQLQueryString(PayType) & "," & Deduction & ",1,MAX(Sequence)+1 FROM PayTypes")
            Exit Sub
        End If
        ' If the slot is taken, every row at or above it moves up by one. For example, with
        ' sequences 1 to 5 and Sequence 3, the old 3, 4 and 5 become 4, 5 and 6, and the new type
        ' takes 3.
        If MySQLCheckQuery("Select True FROM PayTypes WHERE Sequence = " & Sequence, True) Then MySQLExecute("UPDATE PayTypes SET Sequence = Sequence + 1 WHERE Sequence >= " & Sequence)
        MySQLExecute("INSERT INTO PayTypes (PayType,Deduction,System,Sequence) VALUES (" & CreateMySQLQueryString(PayType) & "," & Deduction & ",1," & Sequence & ")")
    End Sub

    ''' <summary>
    ''' Makes sure three RSA services exist, one for each issue period.
    ''' </summary>
    Public Sub SetupRSA()
        Dim T As DataTable
        Dim Count As Integer

        For Month As Integer = 1 To 3
            ' Month 1, 2 and 3 give M values of 6, 9 and 12, which produce the codes RSA6, RSA9
            ' and RSA12.
            Dim M As Integer = (Month * 3) + 3
            Count = 0
            Do
                T = MySQLGetDataTable("Select ServiceID,System from Services WHERE Code = 'RSA" & M & "'")
                If DTHasResults(T) = True Then Exit Do
                Count += 1
                If Count >= 2 Then
                    MyMsgBox("ERROR - Unable to create RSA Service.")
                    ' A failure exits the whole sub, so the later periods are not checked.
                    Exit Sub
                End If
                ' Each service is seeded with RSATrigger 1 and RSAIssueMonths set to M, so the
                ' code, name and months all carry the same number.
                MySQLExecute("INSERT INTO Services (Code,Service,System,Price1,Price2,Price3,AccountID,TaxCodeID,RSATrigger,RSAIssueMonths) VALUES ('RSA" & M & "','RSA issue " & M & " months',True,50,50,50," & Acc_Labour & ",1,1," & M & ")")
            Loop
            Dim ID As Integer = T.Rows(0).Item("ServiceID")
            If T.Rows(0).Item("System") = 0 Then
                MySQLExecute("UPDATE Services SET System = True WHERE ServiceID = " & ID.ToString)
            End If
            CleanupDT(T)
        Next
    End Sub

    ''' <summary>
    ''' This module-level flag makes SetupBarcodes do its work only on the first call while the
    ''' program is running.
    ''' </summary>
    Private HaveSetDefaults As Boolean = False
    Public Sub SetupBarcodes()
        If HaveSetDefaults = False Then
            HaveSetDefaults = True
            SetDefaultBarcodes()
        End If
    End Sub

    Private Sub SetDefaultBarcodes()
        ' The LIMIT 1 check finds out cheaply whether any visible part lacks a barcode, so the
        ' wait cursor and status form appear only when there is work to do.
        If MySQLCheckQuery("Select PartID from Parts WHERE Hidden = False AND Barcode = '' LIMIT 1") Then
            WaitOn()
            Dim SF As StatusForm = CreateStatus("Setting default barcodes...")
            ' Each barcode is 'PRT' plus the part ID, so PartID 42 becomes PRT42. Hidden parts are
            ' not touched.
            MySQLExecute("UPDATE Parts SET Barcode = CONCAT('PRT',PartID) WHERE Hidden = False AND Barcode = ''")
            NoStatus(SF)
            WaitOff()
        End If
    End Sub

    Public Sub GetCommsNode()
        Dim T As DataTable

        ' The value is cleared first, so if the NodeName setting is missing, CommsNode ends up
        ' empty rather than keeping an old value.
        CommsNode = ""

        T = MySQLGetDataTable("Select SettingValue FROM NodeSettings WHERE SettingName = 'NodeName'")
        If DTHasResults(T) = True Then
            CommsNode = T.Rows(0).Item("SettingValue")
        End If
        CleanupDT(T)
    End Sub

    ''' <summary>
    ''' Sets the five GrossInc flags. When HaveModule6 is set, all five are forced on without
    ''' reading the database.
    ''' </summary>
    Public Sub GetGrossInclusions()

        If HaveModule6 Then
            GrossInc12 = True
            GrossInc13 = True
            GrossInc14 = True
            GrossInc30 = True
            GrossInc42 = True
            Exit Sub
        End If

        Dim DT As DataTable
        Dim DR As DataRow
        Dim SQL As String

        SQL = "SELECT * FROM paytypes WHERE (paytypeid = 12 OR paytypeid = 13 OR paytypeid = 14 OR paytypeid = 30 OR paytypeid = 42)"
        DT = MySQLGetDataTable(SQL)
        ' Only the rows found update their flag. A pay type ID with no row leaves its flag at
        ' whatever value it already had.
        If DTHasResults(DT) = True Then
            For I As Integer = 0 To DT.Rows.Count - 1
                DR = DT.Rows(I)
                Select Case DT.Rows(I).Item("paytypeid")
                    Case 12
                        GrossInc12 = GetBoolean(DR.Item("gross"))
                    Case 13
                        GrossInc13 = GetBoolean(DR.Item("gross"))
                    Case 14
                        GrossInc14 = GetBoolean(DR.Item("gross"))
                    Case 30
                        GrossInc30 = GetBoolean(DR.Item("gross"))
                    Case 42
                        GrossInc42 = GetBoolean(DR.Item("gross"))
                End Select
            Next
        End If

        CleanupDT(DT)
    End Sub

    Public Sub GetDefaultPaymentAccounts()
        Dim T As DataTable

        ' New Integer(20) creates 21 elements, indexed 0 to 20. Making new arrays resets every
        ' entry to 0.
        DAccID = New Integer(20) {}
        DAccID2 = New Integer(20) {}

        T = MySQLGetDataTable("Select * from MediaTypes WHERE BillPayment = True ORDER BY MediaTypeID")
        If DTHasResults(T) = True Then
            For I As Integer = 0 To T.Rows.Count - 1
                ' Each array is indexed directly by MediaTypeID. Media types not flagged
                ' BillPayment keep 0 in both arrays.
                DAccID(T.Rows(I).Item("MediaTypeID")) = T.Rows(I).Item("DAccID")
                DAccID2(T.Rows(I).Item("MediaTypeID")) = T.Rows(I).Item("DAccID2")
            Next
        End If
        CleanupDT(T)

    End Sub

    ''' <summary>
    ''' Posts DBID and JobID to the remote job card service and reads its plain-text reply as the
    ''' number of files.
    ''' </summary>
    Public Function RemoteFileCount(JobID As Integer) As Integer
        Dim Post As Dictionary(Of String, String)
        Dim Ret As String
        Dim URL As String = ""
        Dim RC As Integer

        URL = "https://www.vendor-jobs.example/jobcard/numfiles.php"

        Post = New Dictionary(Of String, String)
        Post.Add("DBID", RemoteDBID)
        Post.Add("JobID", JobID)
        Ret = MyPostURL(URL, Post)

        RC = 0

        ' Any reply that is not numeric, such as an empty string or an error page, gives 0. A
        ' reply of '3' gives 3.
        If IsNumeric(Ret) Then
            RC = GetInteger(Ret)
        End If

        RemoteFileCount = RC
    End Function

End Module
