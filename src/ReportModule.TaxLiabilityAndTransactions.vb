' Builds the tax liability summary and the accrual transaction-by-date listing, and supplies the
' site-details and transaction-memo text those reports use. Each report runs in two phases: phase
' 1 only asks for criteria, and a later call reads ReportSD, ReportED and the basis settings to
' query MySQL. The rows go into report DataTables taken from InitReport and GetReportDataTable.
' UpdateReportDatabases and ShowReport must follow, in that order, once the tables are filled.
Imports Automation.Glob
Imports Automation.MainModule
Imports Automation.OpModule
Imports Automation.TransactionModule
Imports Automation.UtilModule
Imports MySql.Data.MySqlClient

Partial Module ReportModule
#Region "Individual Reports"

	''' <summary>
	''' Phase 1 requests a date range and basis, then returns. The next call sums sales, purchases,
	''' capital purchases, payroll and tax-account adjustments for the range into one
	''' 22_TaxLiability row. It also lists the adjustments in 22_TaxAdjustments. IsBAS only changes
	''' the suffix handed to InitReport.
	''' </summary>
	Public Sub DoTaxLiabilityReport(Phase As Integer, IsBAS As Boolean)
		If Phase = 1 Then
			GetReportCriteria(New List(Of String) From {"DateRange", "Basis"})
			Exit Sub
		End If

		' The totals cover one period, so an open-ended range is rejected before any report table
		' is set up.
		If ReportSD = UnlimitedStartDate Or ReportED = UnlimitedEndDate Then
			MyMsgBox("You must specify a starting and ending date for this report.", "Automation", False, "")
			Exit Sub
		End If

		Dim VarNameAddon As String = ""
		If IsBAS Then
			VarNameAddon = "_BAS"
		End If

		Dim QS As String = ""
		Dim DT As DataTable = Nothing
		Dim DT2 As DataTable = Nothing

		Dim TDT As DataTable
		Dim ADT As DataTable

		Dim SalInc As Decimal = 0
		Dim SalEx As Decimal = 0
		Dim PurInc As Decimal = 0
		Dim PurEx As Decimal = 0

		Dim GstSales As Decimal = 0
		Dim GstPurch As Decimal = 0

		Dim J As Integer
		Dim Prop As Double
		Dim Amount As Decimal
		Dim LineInc As Decimal

		Dim LV As Double

		Dim CapExp As Decimal = 0
		Dim CapNon As Decimal = 0
		Dim PYSal As Decimal = 0
		Dim CONT As Decimal = 0
		Dim PAYGW As Decimal = 0
		Dim PAYGI As Decimal = 0

		Dim Adjustments As Decimal = 0
		Dim HaveAdjustments As Boolean = False

		Dim RefusedGST As Decimal = 0
		Dim RefusedTax As Boolean = False
		Dim ROW As DataRow
		Dim AdjROW As DataRow

		If InitReport({"22_TaxLiability", "22_TaxAdjustments"}, False, True, VarNameAddon, "") = False Then Exit Sub

		TDT = GetReportDataTable("22_TaxLiability")
		ADT = GetReportDataTable("22_TaxAdjustments")

		' get tax on sales

		For J = 1 To 2
			Dim SD As Integer = ReportSD
			Dim ED As Integer = ReportED

			If J = 1 Then
				QS = "Select JobItems.TaxCodeID,TransType,TransAmount,MimicID,Proportion,ServiceAmt,ServiceTax,JobItems.PartID,JobItems.TotalInc AS JTInc FROM JobItems INNER JOIN Transactions ON JobItems.TransID2 = " &
					 "Transactions." & BasisMatchup & " WHERE TransDate >= " & SD & " AND TransDate <= " & ED & " AND " &
					 "(TransType = " & TransactionType.TT_Invoice & " OR TransType = " & TransactionType.TT_ClientCredit & ") AND " &
					 BasisCondition & " AND Transactions." & BasisMatchup & " <> 0"
				StatusUpdate(CurrentReportStatus, "Processing Jobs...", False)
			Else
				QS = "Select POItems.TaxCodeID,TransType,TransAmount,MimicID,Proportion,POItems.TotalInc AS PTInc FROM POItems INNER JOIN Transactions ON POItems.TransID2 = " &
					 "Transactions." & BasisMatchup & " WHERE TransDate >= " & SD & " AND TransDate <= " & ED & " AND " &
					 "(TransType = " & TransactionType.TT_Bill & " OR TransType = " & TransactionType.TT_SupplierCredit & ") AND " &
					 BasisCondition & " AND Transactions." & BasisMatchup & " <> 0"
				StatusUpdate(CurrentReportStatus, "Processing POs...", False)
			End If

			If MySQLQuickQuery(QS, DT, False) = True Then

				For Each ROW In DT.Rows
					' Prop defaults to 1. Items with a valid MimicID carry only their Proportion
					' share, so with Proportion 0.5 a 110 line counts as 55.
					If ValidID(ROW("MimicID")) Then
						Prop = CDbl(ROW("Proportion"))
					Else
						Prop = 1
					End If

					LineInc = 0
					Amount = 0

					Select Case ROW("TransType")
						Case TransactionType.TT_Invoice
							' A job item without a part is valued from its service fields.
							' ServiceAmt 100 plus ServiceTax 10 at Prop 1 gives LineInc 110. A
							' part item uses the item's TotalInc instead.
							If ValidID(ROW("PartID")) = False Then
								LineInc = CDec((ROW("ServiceAmt") + ROW("ServiceTax")) * Prop)
							Else
								LineInc = CDec(ROW("JTInc") * Prop)
							End If
							' The summed TransAmount becomes the reported tax on sales, and
							' SalesEx is later derived as SalInc minus this sum.
							Amount = CDec(ROW("TransAmount"))

							SalInc += LineInc
							SalEx += Amount

						Case TransactionType.TT_ClientCredit
							If ValidID(ROW("PartID")) = False Then
								' Credits negate the item value but keep TransAmount's sign, so
								' they reduce SalInc while their tax amount is added as stored.
								LineInc = CDec(-((ROW("ServiceAmt") + ROW("ServiceTax")) * Prop))
							Else
								LineInc = CDec(-(ROW("JTInc") * Prop))
							End If
							Amount = CDec(ROW("TransAmount"))

							SalInc += LineInc
							SalEx += Amount

						Case TransactionType.TT_Bill
							LineInc = CDec(ROW("PTInc") * Prop)
							' Purchase-side transaction amounts are negated before summing into
							' PurEx, which becomes the reported tax on purchases.
							Amount = CDec(-ROW("TransAmount"))

							PurInc += LineInc
							PurEx += Amount

						Case TransactionType.TT_SupplierCredit
							LineInc = CDec(-(ROW("PTInc") * Prop))
							Amount = CDec(-ROW("TransAmount"))

							PurInc += LineInc
							PurEx += Amount
					End Select

					LV = 0
					' A missing tax code counts as rate 0. Any line whose rate is 0 is also added
					' to the tax-free sales or purchase totals, signed as computed above.
					If ValidID(ROW("TaxCodeID")) = True Then
						LV = GetDouble(GetSpecificInfo(TaxCodeInfo, "TaxCodeID", CInt(ROW("TaxCodeID")), "Rate"))
					Else
						LV = 0
					End If

					If LV = 0 Then
						Select Case ROW("TransType")
							Case TransactionType.TT_Invoice, TransactionType.TT_ClientCredit
								GstSales += LineInc
							Case TransactionType.TT_Bill, TransactionType.TT_SupplierCredit
								GstPurch += LineInc
						End Select
					End If
				Next
			End If
			CleanupDT(DT)
		Next

		Dim SD2 As Integer = ReportSD
		Dim ED2 As Integer = ReportED


		' This query joins PO items through TransID1 rather than TransID2, so it can pick up
		' different transactions from the purchase pass above.
		QS = "Select Transactions.TransAccID,POItems.TaxCodeID,TransType,TransAmount,MimicID,Proportion,POItems.TotalInc AS PTInc FROM " &
					"POItems INNER JOIN Transactions ON POItems.TransID1 = " &
					"Transactions." & BasisMatchup & " WHERE TransDate >= " & SD2 & " AND TransDate <= " & ED2 & " AND " &
					"(TransType = " & TransactionType.TT_Bill & " OR TransType = " & TransactionType.TT_SupplierCredit & ") AND " &
					BasisCondition & " AND Transactions." & BasisMatchup & " <> 0"
		StatusUpdate(CurrentReportStatus, "Processing capital purchases...", False)

		If MySQLQuickQuery(QS, DT, False) = True Then

			For Each ROW In DT.Rows
				If ValidID(ROW("MimicID")) Then
					Prop = CDbl(ROW("Proportion"))
				Else
					Prop = 1
				End If

				LineInc = 0

				Select Case ROW("TransType")
					Case TransactionType.TT_Bill
						LineInc = CDec(ROW("PTInc") * Prop)
					Case TransactionType.TT_SupplierCredit
						LineInc = CDec(-(ROW("PTInc") * Prop))
				End Select

				Dim ThisAcc As Integer = CInt(ROW("TransAccID"))
				' A line counts as capital when its account's type ID is 4 or its tax code is
				' TC_CAP. Rows with no valid account always fall into the non-capital total.
				If ValidID(ThisAcc) Then
					If GetInteger(GetSpecificInfo(AccountTypeInfo, "AccountID", ThisAcc, "AccountTypeID")) = 4 Or ROW("TaxCodeID") = TC_CAP Then
						CapExp += LineInc
					Else
						CapNon += LineInc
					End If
				Else
					CapNon += LineInc
				End If

			Next
		End If
		CleanupDT(DT)

		' ************************
		' ** Get any PAY stuff **
		' ************************

		QS = "Select * from Payments WHERE EmployeeID > 0 AND PaymentDate >= " & ReportSD & " AND PaymentDate <= " & ReportED
		StatusUpdate(CurrentReportStatus, "Processing payroll...", False)

		If MySQLQuickQuery(QS, DT, False) = True Then
			For Each ROW In DT.Rows
				PYSal += ROW("Gross")
				PAYGW += ROW("Tax")
				CONT += ROW("Super")
			Next
		End If
		CleanupDT(DT)


		' ************************
		' ** Get any adjustments *
		' ************************

		QS = "Select * from Transactions INNER JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID WHERE " & BasisCondition & " AND " &
			 "TransDate >= " & ReportSD & " AND TransDate <= " & ReportED & " AND TransType <> " & TransactionType.TT_Transfer & " AND " &
			 "TransType <> " & TransactionType.TT_Payment & " AND " &
			 "(AccountID = " & Acc_TP & " OR SubOfID = " & Acc_TP & ")"
		StatusUpdate(CurrentReportStatus, "Processing adjustments...", False)

		If MySQLQuickQuery(QS, DT, False) = True Then
			For Each ROW In DT.Rows
				Amount = CDec(ROW("TransAmount"))
				Dim ACC As Integer = CInt(ROW("AccountID"))

				Select Case ROW("TransType")
					' For these four types only the Acc_PAYGInst account matters, and it feeds the
					' PAYG instalment figure. On other accounts these rows are ignored entirely.
					Case TransactionType.TT_Invoice, TransactionType.TT_ClientCredit, TransactionType.TT_Bill, TransactionType.TT_SupplierCredit
						If ACC = Acc_PAYGInst Then
							PAYGI += ROW("TransAmount")
						End If
					' Receipts are not listed one by one. They add to the adjustment total and are
					' reported together as a single surcharge row after the loop.
					Case TransactionType.TT_Receipt
						Adjustments += Amount
						HaveAdjustments = True
						RefusedGST += Amount
						RefusedTax = True
					' Every other type becomes its own adjustment row. Entries take their memo
					' from Entries via TransLinkID, and all other types use their type name as the
					' memo.
					Case Else
						Adjustments += Amount

						HaveAdjustments = True
						AdjROW = ADT.NewRow

						AdjROW("TheDate") = GetDateStringFromMyDate(CInt(ROW("TransDate")))
						AdjROW("Amount") = Amount
						AdjROW("Ref") = ROW("TransRef")
						AdjROW("Account") = ROW("FullAccount")

						If ROW("TransType") = TransactionType.TT_Entry Then
							QS = "Select EntryMemo FROM Entries WHERE EntryID = " & ROW("TransLinkID")
							If MySQLQuickQuery(QS, DT2, False) Then
								AdjROW("Memo") = DT2.Rows(0)("EntryMemo")
							End If
							CleanupDT(DT2)
						Else
							AdjROW("Memo") = GetTransactionTypeString(CType(ROW("TransType"), TransactionModule.TransactionType))
						End If

						ADT.Rows.Add(AdjROW)
				End Select
			Next
		End If

		' The combined receipt row is added only when at least one receipt was seen, even if the
		' receipts summed to zero.
		If RefusedTax Then
			AdjROW = ADT.NewRow
			AdjROW("TheDate") = "Various"
			AdjROW("Amount") = RefusedGST
			AdjROW("Ref") = "Credit Card Surcharge"
			AdjROW("Account") = GetAccount(Acc_TP, False)
			AdjROW("Memo") = "Credit Card Surcharge applied to receipts in the period."
			ADT.Rows.Add(AdjROW)
		End If

		ROW = TDT.NewRow

		ROW("SalesInc") = SalInc
		' The exclusive figures are inclusive totals minus the summed tax amounts. For example,
		' sales of 110 with 10 in tax give SalesEx 100 and TaxSales 10.
		ROW("SalesEx") = SalInc - SalEx
		ROW("TaxSales") = SalEx
		ROW("SalesFree") = GstSales

		ROW("PurInc") = PurInc
		ROW("PurEx") = PurInc - PurEx
		ROW("TaxPurchases") = PurEx
		ROW("PurFree") = GstPurch

		ROW("PurCap") = CapExp
		ROW("PurNonCap") = CapNon

		ROW("SalaryWages") = PYSal
		ROW("Super") = CONT
		ROW("PAYG") = PAYGI
		' PAYGInst is stored as a fraction and shown as a percentage, so 0.04 is shown as 4.
		ROW("PAYGRate") = PAYGInst * 100
		ROW("Adjustments") = Adjustments
		ROW("HaveAdjustments") = HaveAdjustments
		ROW("WithHeld") = PAYGW

		ROW("Period") = GetReportPeriod(True)
		ROW("Basis") = BasisRawString
		ROW("Due") = ""
		ROW("CompanyName") = Sitename
		' Company details leave out the ABN and contact extras here because the ABN has its own
		' field.
		ROW("CompanyDetails") = GetSiteDetails(False, False, True)

		ROW("ABN") = SiteABN

		TDT.Rows.Add(ROW)

		UpdateReportDatabases()

		ShowReport(Nothing, False)

	End Sub

	''' <summary>
	''' Builds the site description line by line through AddToString, starting with the formatted
	''' address. Optional flags add the ABN, contact details and the SiteRTA text.
	''' </summary>
	Public Function GetSiteDetails(Optional IncludeABN As Boolean = True, Optional IncludeExtras As Boolean = True, Optional IncludeRTA As Boolean = True) As String
		Dim Ans As String = ""
		Dim S As String = ""

		AddToString(GetAddress2(SiteAddress, SiteSuburb, SiteState, SitePostCode), Ans, "", 0, True, 0, 0, 0)
		If IncludeABN Then
			AddToString(SiteABN, Ans, "ABN ", 0, True, 0, 0, 0)
		End If
		If IncludeExtras Then
			' Phone and fax are combined into S first, so they end up together as one item in Ans.
			AddToString(SitePhone, S, "Tel: ", 0, False, 0, 0, 0)
			AddToString(SiteFax, S, "Fax: ", 3, False, 0, 0, 0)
			AddToString(S, Ans, "", 0, True, 0, 0, 0)
			AddToString(SiteEmail, Ans, "Email: ", 0, True, 0, 0, 0)
			AddToString(SiteWeb, Ans, "Website: ", 0, True, 0, 0, 0)
		End If
		If IncludeRTA Then
			AddToString(SiteRTA, Ans, "", 0, True, 0, 0, 0)
		End If

		Return Ans
	End Function

	''' <summary>
	''' Looks up a memo for a transaction's base record from the table that matches its type, using
	''' only the first returned row. Types not handled here, or lookups that find nothing, return an
	''' empty string.
	''' </summary>
	Public Function GetTransactionMemo(transtype As Integer, BaseID As Integer) As String
		Dim DT As DataTable = Nothing
		Dim Ans As String = ""

		Select Case transtype
			Case TransactionType.TT_Entry
				If MySQLQuickQuery("Select EntryMemo from Entries WHERE TransactionID = " & BaseID, DT, False) = True Then
					Ans = CStr(DT.Rows(0)("EntryMemo"))
				End If
				CleanupDT(DT)
			Case TransactionType.TT_Payment, TransactionType.TT_NETT_PAY
				If MySQLQuickQuery("Select Comments from Payments WHERE TransID1 = " & BaseID, DT, False) = True Then
					Ans = CStr(DT.Rows(0)("Comments"))
				End If
				CleanupDT(DT)
			Case TransactionType.TT_Deposit
				If MySQLQuickQuery("Select DepositMemo from Deposits WHERE TransID1 = " & BaseID, DT, False) = True Then
					Ans = CStr(DT.Rows(0)("DepositMemo"))
				End If
				CleanupDT(DT)
			Case TransactionType.TT_Bill
				If MySQLQuickQuery("Select Comments from POs WHERE TransactionID = " & BaseID, DT, False) = True Then
					Ans = CStr(DT.Rows(0)("Comments"))
				End If
				CleanupDT(DT)
		End Select

		Return Ans
	End Function


	''' <summary>
	''' Phase 1 requests a date range, accounts and transaction types. The next call lists accrual
	''' transactions in the range, grouped as one row per BaseID and account pair.
	''' </summary>
	Public Sub DoTransactionDateReport(Phase As Integer)
		If Phase = 1 Then
			GetReportCriteria(New List(Of String) From {"DateRange", "Accounts", "TransTypes"})
			Exit Sub
		End If

		Dim DT As DataTable = Nothing
		Dim RDT As DataTable
		Dim ROW As DataRow

		If InitReport({"23_TransDate"}, False, True, "", "") = False Then Exit Sub

		RDT = GetReportDataTable("23_TransDate")

		' Client and supplier are both left-joined on OtherID, so OtherType decides which of the
		' joined names applies. Account and type filtering happens per row in code, not in SQL.
		If MySQLQuickQuery("SELECT * From ((Transactions INNER JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID) LEFT JOIN Clients ON Clients.ClientID = Transactions.OtherID) LEFT JOIN Suppliers ON Suppliers.SupplierID = Transactions.OtherID WHERE " &
						   "TransDate >= " & ReportSD & " AND TransDate <= " & ReportED & " AND " &
						   "IsAccrual = TRUE", DT, False) = True Then

			For Each ROW In DT.Rows
				If HaveSelectedAccount(CInt(ROW("TransAccID"))) And HaveSelectedTransType(CInt(ROW("TransType"))) Then
					' An existing row for the same BaseID and account absorbs the amount, and its
					' other columns keep the first row's values.
					Dim ROW2 As DataRow = FindDataRow(RDT, "BaseID", ROW("BaseID"), "AccountID", ROW("AccountID"), "", Nothing, "", Nothing)

					If ROW2 Is Nothing Then
						ROW2 = RDT.NewRow
						ROW2("BaseID") = ROW("BaseID")
						ROW2("AccountID") = ROW("AccountID")

						ROW2("DateValue") = ROW("TransDate")
						ROW2("TransDate") = GetDateStringFromMyDate(CInt(ROW("TransDate")))
						ROW2("TransType") = GetTransactionTypeString(CType(ROW("TransType"), TransactionModule.TransactionType))
						' Prefixing an empty string converts the field to a string before Left
						' trims it to the report column's width.
						ROW2("TransRef") = Left("" & ROW("TransRef"), 50)

						ROW2("TransAmount") = ROW("TransAmount")
						ROW2("TransAccount") = Left("" & ROW("Account"), 100)
						ROW2("AccountNo") = Left("" & ROW("AccountNo"), 50)

						' Who is filled only for client or supplier types, in either letter case,
						' and is left unset for any other OtherType.
						Select Case ROW("OtherType")
							Case "C", "c"
								ROW2("Who") = Left(GetClientDetails(ROW, False, False, 0, False, False), 100)
							Case "S", "s"
								ROW2("Who") = Left(CStr(ROW("Supplier")), 100)
						End Select

						If ValidID(ROW("ReconcileID")) Then
							ROW2("Reconciled") = "Y"
						End If

						ROW2("Memo") = Left(GetTransactionMemo(CInt(ROW("TransType")), CInt(ROW("BaseID"))), 250)

						RDT.Rows.Add(ROW2)

					Else
						ROW2!TransAmount += ROW("TransAmount")
					End If
				End If
			Next
		End If
		CleanupDT(DT)


		UpdateReportDatabases()

		ShowReport(Nothing, False)

	End Sub

#End Region

End Module
