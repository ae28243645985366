' Builds six reports: a payment receipt, an incident report with its actions, service sales, a
' trial balance, a journal and transfer listing, and an accountant's review journal. Each
' criteria-driven report runs in two phases: phase 1 only calls GetReportCriteria, and a later
' call reads the shared ReportSD, ReportED and BasisCondition values that those criteria leave
' behind. Every builder follows the same order: InitReport names the report tables,
' GetReportDataTable returns them for filling, UpdateReportDatabases runs once rows are added, and
' ShowReport renders last. A receipt can instead skip the report and be sent as escape-code
' commands to a serial receipt printer.
Imports System.Threading
Imports System.Web.HttpUtility
Imports MySql.Data.MySqlClient
Imports Automation.Glob


Partial Module ReportModule

	'Shared report state
	'-------------------

	Public Sub DoReceiptReport(ByVal payid As Integer, Optional PDFFile As String = "", Optional PrintOnly As Boolean = False)

		Dim Query As String
		Dim MyRow As DataRow
		Dim ReportTable As DataTable
		Dim MyTable As DataTable = Nothing

		If ValidID(payid) = False Then
			MyMsgBox("Invalid payment ID.", "Automation", False, "")
			Exit Sub
		End If

		' When a serial receipt printer is configured and ReceiptPayRec is set, the printed slip
		' replaces the rendered receipt entirely, so PDFFile and PrintOnly are ignored.
		If ReceiptPrinter <> "" And ReceiptPayRec Then
			PrintReceipt(payid)
			Exit Sub
		End If

		' MediaTypes is LEFT joined here, so a payment with no matching media type still returns a
		' row with a null MediaType.
		Query = "Select * from (Payments INNER JOIN Clients ON Payments.ClientID = Clients.ClientID) LEFT JOIN MediaTypes ON Payments.MediaTypeID = MediaTypes.MediaTypeID  " &
				"WHERE PaymentID = " & payid
		If MySQLQuickQuery(Query, MyTable, False) = False Then
			MyMsgBox("Unable to find record.", "Automation", False, "")
			Exit Sub
		End If

		' Only the first returned row is read.
		MyRow = MyTable.Rows(0)

		CurrentReportTitle = "Receipt"

		' GetReportDataTable below relies on InitReport having succeeded for this same table name;
		' if it fails nothing is shown.
		If InitReport({"55_Receipt"}, False, True, "", "") = True Then

			ReportTable = GetReportDataTable("55_Receipt")
			Dim MyReportRow As DataRow = ReportTable.NewRow

			'PROJECT SPECIFIC
			'~~~~~~~~~~~~~~~~
			MyReportRow("CompanyName") = Sitename
			MyReportRow("CompanyAddress") = GetSiteDetails(True, True, True)

			MyReportRow("ClientDetails") = GetClientDetails(MyRow, True, False, 0, False, False)

			MyReportRow("PaymentAmount") = MyRow("PaymentAmount")
			MyReportRow("PaymentDate") = GetDateStringFromMyDate(MyRow("PaymentDate"))
			' The leading "" turns a null MediaType into an empty string before the GetCCT text is
			' appended.
			MyReportRow("PaymentMedia") = "" & MyRow("MediaType") & FormUtilModule.GetCCT(MyRow("CCT"), True)
			MyReportRow("PaymentRecord") = MyRow("Record")
			' The stored balance's sign is flipped for display, so -120.00 prints as 120.00 and
			' 35.00 as -35.00.
			MyReportRow("CurrentBalance") = -MyRow("CurrentBalance")

			MyReportRow("Message") = ReceiptText

			'Allocated to which invoices
			Dim CurrAlloc As String
			' Allocations with JobID 0 or less are skipped, and the rest are joined into one
			' sentence: JobIDs 0, 101, 105 give "Payment allocated to Invoice# 101, 105". With no
			' qualifying rows JobNo stays empty.
			Query = "Select * from PayAlloc WHERE PaymentID = " & payid
			Dim AllocTable As DataTable = Nothing
			CurrAlloc = ""
			If MySQLQuickQuery(Query, AllocTable, False) = True Then
				For i = 0 To AllocTable.Rows.Count - 1
					If AllocTable.Rows(i)("JobID") > 0 Then
						If CurrAlloc = "" Then
							CurrAlloc = "Payment allocated to Invoice# "
						Else
							CurrAlloc = CurrAlloc & ", "
						End If
						CurrAlloc = CurrAlloc & AllocTable.Rows(i)("JobID")
					End If
				Next
			End If
			CleanupDT(AllocTable)
			MyReportRow("JobNo") = CurrAlloc

			' The split is only filled when a surcharge exists; otherwise these columns stay
			' unset. The payment part is the amount less the surcharge, so 110 paid with a 10
			' surcharge gives PaymentInc 100, then tax at rate 0.1 from CalcTaxAmt and Ex as Inc
			' minus that tax.
			If MyRow("PaymentSurcharge") <> 0 Then
				MyReportRow("PaymentInc") = MyRow("PaymentAmount") - MyRow("PaymentSurcharge")
				MyReportRow("PaymentTax") = CalcTaxAmt(MyReportRow("PaymentInc"), 0.1)
				MyReportRow("PaymentEx") = MyReportRow("PaymentInc") - MyReportRow("PaymentTax")

				MyReportRow("SurchargeInc") = MyRow("PaymentSurcharge")
				MyReportRow("SurchargeTax") = CalcTaxAmt(MyReportRow("SurchargeInc"), 0.1)
				MyReportRow("SurchargeEx") = MyReportRow("SurchargeInc") - MyReportRow("SurchargeTax")

				' The ID is padded to five digits, so 42 gives "R00042"; longer IDs keep all their
				' digits, so 123456 gives "R123456".
				MyReportRow("InvNo") = "R" & Format(MyRow("PaymentID"), "00000")
			End If

			ReportTable.Rows.Add(MyReportRow)

			CleanupDT(MyTable)

			' Runs only after the row is added, so the shown report includes it.
			UpdateReportDatabases()

			ShowReport(New ReportOptionsType With {.PDFFile = PDFFile, .PrintOnly = PrintOnly}, False)

		End If

	End Sub

	Public Sub PrintReceipt(PaymentID As Long)

		' Repeats the caller's guard, so a direct call does nothing unless a printer is configured
		' and ReceiptPayRec is set.
		If ReceiptPrinter <> "" AndAlso ReceiptPayRec Then

			' MediaTypes is INNER joined here, so a payment without a matching media type returns
			' no row and shows the not-found message.
			Dim Query As String = "Select * from (Payments INNER JOIN Clients ON Payments.ClientID = Clients.ClientID) INNER JOIN MediaTypes ON Payments.MediaTypeID = MediaTypes.MediaTypeID " &
								  "WHERE PaymentID = " & PaymentID
			Dim MyTable As DataTable = Nothing

			If MySQLQuickQuery(Query, MyTable, False) = False Then
				MyMsgBox("Unable to find payment record.", "Automation", False, "")
				Exit Sub
			End If

			Dim MyRow As DataRow = MyTable.Rows(0)

			Dim ReceiptName As String
			' A baud setting of 0 is treated as unset and falls back to 19200.
			Dim MyPort As New MySerialPort(ReceiptPrinter, If(ReceiptBaud = 0, 19200, ReceiptBaud))
			If MyPort.OpenPort() Then

				MyPort.SendData(Chr(27) & "@") 									'Reset
				MyPort.SendData(Chr(27) & "a" & Chr(1))							'Centre
				MyPort.SendData(Chr(27) & "!" & Chr(32))						'Emphasised
				MyPort.SendData("RECEIPT" & vbLf)
				' ESC ! 0 returns to normal print mode after the emphasised title.
				MyPort.SendData(Chr(27) & "!" & Chr(0))
				MyPort.SendData("ABN " & SiteABN & vbLf)
				MyPort.SendData(" " & vbLf)
				MyPort.SendData(Chr(27) & "a" & Chr(0))							'Left align

				MyPort.SendData(Chr(27) & "E1")									'Bold on
				MyPort.SendData(Sitename & vbLf)
				MyPort.SendData(Chr(27) & "E0") 								'Bold off
				MyPort.SendData(SiteAddress & vbLf)
				MyPort.SendData(SiteSuburb & " " & SiteState & " " & SitePostCode & vbLf)

				' Phone and fax share one line, and either may be absent. With only a fax, the
				' line starts with the three spaces before "Fax:", and the line is left out when
				' both are empty.
				Dim SiteH As String = ""
				If SitePhone <> "" Then SiteH = "Phone: " & SitePhone
				If SiteFax <> "" Then SiteH &= "   Fax: " & SiteFax
				If SiteH <> "" Then MyPort.SendData(SiteH & vbLf)
				MyPort.SendData(" " & vbLf)

				' Private clients with a first name print it before ClientCompany; everyone else
				' prints ClientCompany alone.
				If MyRow("Private") And MyRow("FirstName") <> "" Then
					ReceiptName = MyRow("FirstName") & " " & MyRow("ClientCompany")
				Else
					ReceiptName = MyRow("ClientCompany")
				End If
				MyPort.SendData("Received from: " & ReceiptName & vbLf)

				' Labels are padded to 15 characters so the values line up in one column on the
				' slip.
				If MyRow("AccountNumber") <> "" Then MyPort.SendData("Account:       " & MyRow("AccountNumber") & vbLf)
				MyPort.SendData(" " & vbLf)
				MyPort.SendData("Date:          " & GetDateStringFromMyDate(MyRow("PaymentDate")) & vbLf)
				MyPort.SendData("Amount:        " & FormatCurrency(MyRow("PaymentAmount")) & vbLf)
				MyPort.SendData("Media:         " & MyRow("MediaType") & vbLf)
				If MyRow("Record") <> "" Then MyPort.SendData("Record:        " & MyRow("Record") & vbLf)
				MyPort.SendData(" " & vbLf)

				MyPort.SendData(Chr(27) & "a" & Chr(1)) 							'Centre
				' This stamps the time of printing, not the payment date, using the current
				' culture's long date and short time patterns.
				MyPort.SendData(Date.Now.ToString("D") & "   " & Date.Now.ToString("t") & vbLf)
				MyPort.SendData(" " & vbLf)
				MyPort.SendData("Thankyou for your business" & vbLf)
				Dim i As Integer
				' Five blank lines advance the paper before the cut command.
				For i = 1 To 5
					MyPort.SendData(" " & vbLf)
				Next

				MyPort.SendData(Chr(29) & "V" & Chr(49))							'Cut paper
				MyPort.SendData(Chr(29) & "@")										'Feed and print

				CleanupDT(MyTable)

				MyPort.ClosePort()

			End If

		End If

	End Sub

	Public Sub DoIncidentReport(iid As Integer, Optional PrintOnly As Boolean = False, Optional ShowStatus As Boolean = True)

		Dim MyTable As DataTable = Nothing
		Dim ReportTable As DataTable
		Dim LineTable As DataTable
		Dim Count As Integer

		CurrentReportTitle = "Incident report"
		' ShowStatus is passed straight to InitReport.
		If InitReport({"84_IncidentMain", "84_IncidentItems"}, False, ShowStatus, "", "") = True Then

			ReportTable = GetReportDataTable("84_IncidentMain")
			LineTable = GetReportDataTable("84_IncidentItems")

			' If no incident matches, the main table stays empty but the action list is still
			' filled and the report is still shown.
			If MySQLQuickQuery("Select * from Incidents WHERE IncidentID = " & iid, MyTable, False) = True Then

				Dim MyReportRow As DataRow = ReportTable.NewRow

				' Fields are copied by column name, so each report column except ID must also
				' exist in Incidents. Date columns are formatted, OpenedBy and ClosedBy are
				' resolved through GetUser, and ID is left blank.
				For i = 0 To ReportTable.Columns.Count - 1
					Select Case ReportTable.Columns(i).ColumnName
						Case "ID"
						Case "OpenedDate", "ClosedDate", "TargetDate"
							MyReportRow(ReportTable.Columns(i).ColumnName) = GetDateStringFromMyDate(MyTable.Rows(0)(ReportTable.Columns(i).ColumnName))
						Case "OpenedBy", "ClosedBy"
							MyReportRow(ReportTable.Columns(i).ColumnName) = GetUser(MyTable.Rows(0)(ReportTable.Columns(i).ColumnName), False)
						Case Else
							MyReportRow(ReportTable.Columns(i).ColumnName) = MyTable.Rows(0)(ReportTable.Columns(i).ColumnName)
					End Select
				Next

				ReportTable.Rows.Add(MyReportRow)

			End If
			CleanupDT(MyTable)

			'Now the actions
			Count = 0

			' Lists tasks of TaskType 5 linked to this incident, newest first. Users is LEFT
			' joined, so a task with no matching user is still listed and gets an empty DoneBy
			' through the "" prefix.
			If MySQLQuickQuery("Select TaskID,StartDT,ItemType,Username,TaskTitle FROM (Tasks LEFT JOIN Users ON Tasks.DoneID = Users.UserID) " &
							   "WHERE LinkID = " & iid & " AND TaskType = 5 ORDER BY StartDT DESC", MyTable, False) = True Then

				For j = 0 To MyTable.Rows.Count - 1

					Dim MyRow As DataRow
					MyRow = MyTable.Rows(j)

					Count += 1

					Dim LineRow As DataRow
					LineRow = LineTable.NewRow
					If IsDBNull(MyRow("StartDT")) Then
						LineRow("DateTime") = ""
					Else
						Dim MyDT As Date = MyRow("StartDT")
						' Gives day/month/two-digit year, then 12-hour time with no leading zero
						' and the AM/PM marker attached directly.
						LineRow("DateTime") = MyDT.ToString("dd/MM/yy h:mmtt")
					End If

					LineRow("Type") = GetTaskItemType(MyRow("ItemType"))
					LineRow("DoneBy") = "" & MyRow("Username")
					LineRow("Item") = MyRow("TaskTitle")
					LineTable.Rows.Add(LineRow)

				Next

			End If

			CleanupDT(MyTable)

			UpdateReportDatabases()

			ShowReport(New ReportOptionsType With {.PrintOnly = PrintOnly}, False)

		End If

	End Sub

	Public Sub DoServiceSalesReport(Phase As Integer)

		' Phase 1 only gathers service and date-range criteria; any other phase builds the report
		' from them.
		If Phase = 1 Then
			GetReportCriteria(New List(Of String) From {"Services", "DateRange"})
		Else

			Dim ReportTable As DataTable
			Dim MyTable As DataTable = Nothing

			If InitReport({"127_ServiceSales"}, False, True, "", "") = True Then
				ReportTable = GetReportDataTable("127_ServiceSales")

				Dim ReportRow As DataRow

				' Returns one row per job item that has a service, leaving out Rebuild and
				' Estimate jobs and jobs with a zero total. The dates are concatenated into the
				' SQL as they are, so ReportSD and ReportED must already be valid SQL literals.
				If MySQLQuickQuery("Select Jobs.JobID,ClosedDate,Services.ServiceID,Service,ClientCompany,Gender,FirstName," &
								   "JobItems.PartID,JobItems.TotalEx,ServiceAmt,Registration,Make,Model FROM (((Jobs " &
								   "INNER JOIN JobItems ON Jobs.JobID = JobItems.JobID) " &
								   "INNER JOIN Services ON JobItems.ServiceID = Services.ServiceID) " &
								   "INNER JOIN Clients ON Jobs.ClientID = Clients.ClientID) " &
								   "LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID " &
								   "WHERE JobType <> 'Rebuild' AND JobType <> 'Estimate' AND JobTotalInc <> 0 " &
								   "AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED, MyTable, False) = True Then

					For i = 0 To MyTable.Rows.Count - 1

						Dim MyRow As DataRow = MyTable.Rows(i)
						' The choice of services is applied here in code, not in the query.
						If HaveSelectedService(MyRow("ServiceID")) = True Then
							' Keeps one report row per job and service pair, and later items for
							' the same pair update that row instead of adding another.
							ReportRow = FindDataRow(ReportTable,
													"JobID", MyRow("JobID"),
													"ServiceID", MyRow("ServiceID"),
													"", Nothing, "", Nothing)
							If ReportRow Is Nothing Then
								ReportRow = ReportTable.NewRow
								' Combines the closed-date text and the job ID into one value.
								ReportRow("JobClosedID") = MyRow("ClosedDate") & "-" & MyRow("JobID")
								ReportRow("JobID") = MyRow("JobID")
								ReportRow("JobDate") = GetDateStringFromMyDate(MyRow("ClosedDate"))
								ReportRow("ServiceID") = MyRow("ServiceID")
								ReportRow("Service") = MyRow("Service")
								ReportRow("Client") = GetClientDetails(MyRow, False, False, 0, False, False)
								' A null Registration, which includes jobs with no matching
								' vehicle, shows "n/a" for both vehicle columns.
								If IsDBNull(MyRow("Registration")) Then
									ReportRow("Rego") = "n/a"
									ReportRow("MakeModel") = "n/a"
								Else
									ReportRow("Rego") = MyRow("Registration")
									' Make and model are cut to 50 characters.
									ReportRow("MakeModel") = Left(MyRow("Make") & " " & MyRow("Model"), 50)
								End If
								ReportRow("Item") = 1
								ReportRow("Labour") = 0
								ReportRow("Parts") = 0
								ReportTable.Rows.Add(ReportRow)
							End If
							' Items without a valid PartID count as labour. Labour is overwritten
							' with ServiceAmt rather than summed, while parts accumulate, so part
							' items of 30 and 20 give Parts 50.
							If ValidID(MyRow("PartID")) = False Then
								ReportRow("Labour") = MyRow("ServiceAmt")
							Else
								ReportRow("Parts") += MyRow("TotalEx")
							End If
						End If

					Next

				End If
				CleanupDT(MyTable)

				UpdateReportDatabases()

				ShowReport(Nothing, False)

			End If

		End If

	End Sub

	Public Sub DoTrialBalanceReport(Phase As Integer)

		If Phase = 1 Then
			GetReportCriteria(New List(Of String) From {"DateRange", "Basis"})
		Else

			Dim ReportTable As DataTable
			Dim MyTable As DataTable = Nothing

			If InitReport({"27_Trial"}, False, True, "", "") = True Then

				ReportTable = GetReportDataTable("27_Trial")

				' Sums transaction amounts per account within the date range and basis, leaving
				' out the Acc_WIP account. DBCR comes from the account type and is part of the
				' grouping.
				If MySQLQuickQuery("Select Accounts.FullAccount,Accounts.AccountNo,DBCR,Sum(TransAmount) AS `Amt` " &
								   "from (Accounts INNER JOIN AccountTypes ON Accounts.AccountTypeID = AccountTypes.AccountTypeID) INNER JOIN Transactions ON Accounts.AccountID = Transactions.TransAccID " &
								   "WHERE TransDate <= " & ReportED & " AND TransDate >= " & ReportSD & " AND " & BasisCondition &
								   " AND Accounts.AccountID <> " & Acc_WIP &
								   " GROUP BY Accounts.FullAccount,Accounts.AccountNo,DBCR", MyTable, False) = True Then

					Dim ReportRow As DataRow

					For i = 0 To MyTable.Rows.Count - 1

						Dim MyRow As DataRow = MyTable.Rows(i)

						Dim DV As Decimal = 0
						Dim CV As Decimal = 0
						' DB accounts put the negated sum into Debit and CR accounts put the sum
						' into Credit, so -250 on a DB account shows Debit 250. Any other DBCR
						' value leaves both columns at zero.
						Select Case MyRow("DBCR")
							Case "DB"
								DV = -MyRow("Amt")

							Case "CR"
								CV = MyRow("Amt")

						End Select

						ReportRow = ReportTable.NewRow
						ReportRow("DBCR") = MyRow("DBCR")
						ReportRow("Account") = MyRow("FullAccount")
						ReportRow("AccountNo") = MyRow("AccountNo")
						ReportRow("Debit") = DV
						ReportRow("Credit") = CV

						ReportTable.Rows.Add(ReportRow)

					Next
				End If
				CleanupDT(MyTable)

				UpdateReportDatabases()

				ShowReport(Nothing, False)

			End If

		End If

	End Sub

	Public Sub DoJournalTransferReport(Phase As Integer)

		If Phase = 1 Then
			GetReportCriteria(New List(Of String) From {"DateRange"})
		Else

			Dim ReportTable As DataTable
			Dim MyTable As DataTable = Nothing

			If InitReport({"28_JournalTransfer"}, False, True, "", "") = True Then

				ReportTable = GetReportDataTable("28_JournalTransfer")

				' Only accrual transactions of the entry or transfer type are listed. TransLinkID
				' is joined to both Payments and Entries, and the type chosen below decides which
				' memo field is read.
				If MySQLQuickQuery("Select * from ((Transactions INNER JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID) " &
								   "LEFT JOIN Payments ON Transactions.TransLinkID = Payments.PaymentID) " &
								   "LEFT JOIN Entries ON Transactions.TransLinkID = Entries.EntryID " &
								   "WHERE IsAccrual = True AND TransDate >= " & ReportSD &
								   " AND TransDate <= " & ReportED &
								   " AND (TransType = " & TransactionModule.TransactionType.TT_Entry &
								   " OR TransType = " & TransactionModule.TransactionType.TT_Transfer & ")", MyTable, False) = True Then

					Dim ReportRow As DataRow

					For i = 0 To MyTable.Rows.Count - 1

						Dim MyRow As DataRow = MyTable.Rows(i)

						ReportRow = ReportTable.NewRow
						ReportRow("TransID") = MyRow("TransactionID")
						ReportRow("BaseID") = MyRow("BaseID")

						Select Case MyRow("TransType")
							Case TransactionModule.TransactionType.TT_Entry
								ReportRow("TransType") = "Journals"
								ReportRow("Memo") = "" & MyRow("EntryMemo")

							Case TransactionModule.TransactionType.TT_Transfer
								ReportRow("TransType") = "Transfers"
								ReportRow("Memo") = "" & MyRow("Comments")

						End Select

						ReportRow("TransAccount") = MyRow("FullAccount")
						ReportRow("AccountNo") = MyRow("AccountNo")

						ReportRow("TransDate") = GetDateStringFromMyDate(MyRow("TransDate"))
						ReportRow("TransRef") = MyRow("TransRef")
						' Negative amounts go into Debit as positive numbers, and zero or positive
						' amounts go into Credit; the other column is left unset.
						If MyRow("TransAmount") < 0 Then
							ReportRow("Debit") = -MyRow("TransAmount")
						Else
							ReportRow("Credit") = MyRow("TransAmount")
						End If

						ReportTable.Rows.Add(ReportRow)

					Next
				End If
				CleanupDT(MyTable)

				UpdateReportDatabases()

				ShowReport(Nothing, False)

			End If

		End If

	End Sub

	Public Sub DoAccountantsReview(Phase As Integer)

		If Phase = 1 Then
			GetReportCriteria(New List(Of String) From {"DateRange", "Basis"})
		Else

			Dim ReportTable As DataTable
			Dim MyTable As DataTable = Nothing

			If InitReport({"29_Journal"}, False, True, "", "") = True Then

				ReportTable = GetReportDataTable("29_Journal")

				' OtherID is joined to both Clients and Suppliers, and OtherType below decides
				' which of the two supplies the Who text.
				If MySQLQuickQuery("Select * from ((Transactions INNER JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID) " &
								   "LEFT JOIN Clients ON Clients.ClientID = Transactions.OtherID) " &
								   "LEFT JOIN Suppliers ON Suppliers.SupplierID = Transactions.OtherID " &
								   "WHERE " & BasisCondition &
								   " AND TransDate >= " & ReportSD &
								   " AND TransDate <= " & ReportED &
								   " ORDER BY TransDate,BaseID,ParentID,TransactionID", MyTable, False) = True Then

					For i = 0 To MyTable.Rows.Count - 1

						Dim MyRow As DataRow = MyTable.Rows(i)

						Dim MyBaseID As Integer = MyRow("BaseID")
						Dim CurrAccount As String = MyRow("FullAccount")
						Dim NewRow As Boolean = False

						Dim ReportRow As DataRow
						' Lines sharing a BaseID and account merge into one row with running
						' totals, so -100 and -50 on the same account give Debit 150. Fields such
						' as TransID and TransRef end up holding the last line in query order.
						ReportRow = FindDataRow(ReportTable, "BaseID", MyBaseID, "Account", CurrAccount, "", Nothing, "", Nothing)
						If ReportRow Is Nothing Then
							ReportRow = ReportTable.NewRow
							ReportRow("Debit") = 0
							ReportRow("Credit") = 0
							NewRow = True
						End If

						ReportRow("BaseID") = MyBaseID
						ReportRow("Account") = CurrAccount
						ReportRow("AccountNo") = MyRow("AccountNo")

						ReportRow("TransID") = MyRow("TransactionID")
						' A sort key made of the date text and the BaseID padded to eight digits,
						' so BaseID 42 becomes "00000042".
						ReportRow("DateBase") = CStr(MyRow("TransDate")) & "." & Format(MyRow("BaseID"), "00000000")
						ReportRow("TransType") = GetTransactionTypeString(MyRow("TransType"))
						ReportRow("TransDate") = GetDateStringFromMyDate(MyRow("TransDate"))
						ReportRow("TransRef") = MyRow("TransRef")

						If MyRow("TransAmount") < 0 Then
							ReportRow("Debit") -= MyRow("TransAmount")
						Else
							ReportRow("Credit") += MyRow("TransAmount")
						End If

						Select Case MyRow("OtherType")
							Case "S"
								ReportRow("Who") = "" & MyRow("Supplier")
							Case "C"
								ReportRow("Who") = GetClientDetails(MyRow, False, False, 0, False, False)
						End Select

						' A row that was found already sits in the table and was updated in place,
						' so only new rows are added.
						If NewRow = True Then ReportTable.Rows.Add(ReportRow)

					Next
				End If
				CleanupDT(MyTable)

				UpdateReportDatabases()

				ShowReport(Nothing, False)

			End If

		End If

	End Sub

End Module
