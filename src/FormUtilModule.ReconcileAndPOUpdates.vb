' Handles account reconciliations, purchase order changes and the job, part and booking records
' that depend on them, all through string-built SQL run by the MySQL helper functions. Reconciles
' can be checked, opened, started or undone. DoDeleteReconcile relies on IsHeldReconcile and
' IsLastReconcile to decide which records may go, and undoes the linked ledger entries inside a
' named transaction. PO changes feed jobs and rebuild parts: UpdateJobsFromPO opens each affected
' job card or part form, swaps out its buy-ins for the PO, recalculates and saves. UpdateCosts
' pushes PO unit prices into part costs and lists the changes in a profit check form. The shared
' flag er stops ShowOldReconcile from re-entering itself.
Partial Module FormUtilModule

	''' <summary>
	''' Set by ShowOldReconcile for the length of its DoForm call, so a nested call made during that
	''' time returns at once.
	''' </summary>
	Private er As Boolean

	''' <summary>
	''' Returns False, with no message, for an invalid ID, when no unheld reconcile exists for the
	''' account, and for a held reconcile, since held ones are left out of the second query.
	''' </summary>
	Public Function IsLastReconcile(id As Integer) As Boolean
		Dim dt As DataTable = Nothing

		' Returns true if the given reconcile ID is the most recent one for that
		' account (and hence can be deleted)
		If Not ValidID(id) Then Return False

		If Not MySQLQuickQuery("Select AccountID from Reconciles WHERE ReconcileID = " & id, dt, False) Then
			MyMsgBox("Unable to find account.", "Automation", False, "")
			Return False
		End If

		' Row 0 is read straight after a True result, so a True from MySQLQuickQuery is taken to
		' mean at least one row came back.
		Dim aid = CInt(dt.Rows(0)("AccountID"))
		' Cleared before dt is reused for the second query.
		CleanupDT(dt)

		' Get the most recent reconciliation for this account
		Dim last As Boolean = False
		' Newest by date, with ReconcileID breaking ties: if reconciles 5 and 7 share the latest
		' date, 7 counts as the last one.
		If MySQLQuickQuery("SELECT ReconcileID,ReconcileDate FROM Reconciles WHERE OnHold = False AND AccountID = " & aid.ToString & " ORDER BY ReconcileDate DESC,ReconcileID DESC LIMIT 1", dt, False) Then
			last = (id = dt.Rows(0)("ReconcileID"))	' If last reconcile is the one we want to know about, return true
		End If
		CleanupDT(dt)

		Return last
	End Function

	''' <summary>
	''' True only when the reconcile exists and is flagged OnHold; False for an invalid or missing
	''' ID.
	''' </summary>
	Public Function IsHeldReconcile(id As Integer) As Boolean
		If Not ValidID(id) Then Return False

		Return MySQLCheckQuery("Select OnHold from Reconciles WHERE ReconcileID = " & id & " AND OnHold = True", False)
	End Function

	Public Sub DoNewReconcile(aid As Integer)
		If Not ValidID(aid) Then
			MyMsgBox("Invalid Account ID to reconcile.", "Automation", False, "")
			Exit Sub
		End If

		' At least one accrual transaction must still be unreconciled (ReconcileID = 0), not
		' counting '-SUMMARY-' rows, before a new reconcile form is worth opening.
		If Not MySQLCheckQuery("Select TransactionID FROM Transactions WHERE TransAccID = " & aid.ToString & " AND IsAccrual = True AND ReconcileID = 0 AND TransRef <> '-SUMMARY-'", False) Then
			MyMsgBox("There are no unreconciled transactions for this account.", "Automation", False, "")
			Exit Sub
		End If

		' ID 0 opens a new reconcile, and the object array passes AccountID as a name/value pair
		' for the form to start from.
		DoForm(PicklistModule.PickMode.PM_Reconcile, 0, New Object() {"AccountID", aid}, 0)
	End Sub

	Public Sub ShowOldReconcile(RID As Integer)
		If er Then Exit Sub

		er = True
		DoForm(PicklistModule.PickMode.PM_Reconcile, RID, Nothing, 0)
		er = False
	End Sub

	''' <summary>
	''' Held reconciles are removed straight away, with no confirmation and no transaction. Any
	''' other reconcile must be the newest for its account, and is then undone in the
	''' DeleteReconcile transaction. After a successful delete by either path, open forms are
	''' notified and the accounts picklist is marked stale.
	''' </summary>
	Public Function DoDeleteReconcile(id As Integer, Optional ask As Boolean = True) As Boolean
		Dim dt As DataTable = Nothing
		Dim cID As Integer
		Dim eID As Integer
		Dim dID As Integer

		If Not ValidID(id) Then
			MyMsgBox("Reconciliation deletion failed. Invalid id.", "Automation", False, "")
			Return False
		End If

		' If it's a held reconcile then we simply delete it
		' Otherwise we only allow deletion of the most recent one for that account

		If IsHeldReconcile(id) Then
			' Items are deleted before the header, and transactions are then unflagged, so they
			' can be picked up again by a new reconcile.
			MySQLExecute("DELETE FROM ReconcileItems WHERE ReconcileID = " & id, False, "", False)
			MySQLExecute("DELETE FROM Reconciles WHERE ReconcileID = " & id, False, "", False)
			MySQLExecute("UPDATE Transactions SET ReconcileID = 0 WHERE ReconcileID = " & id, False, "", False)
		Else
			If Not IsLastReconcile(id) Then
				MyMsgBox("Sorry, only the most recent reconciliation for an account can be undone.", "Automation", False, "")
				Return False
			End If

			If ask Then
				If Not YesNo("Are you sure you want to undo this reconciliation?", "Undo reconciliation?") Then Return False
			End If

			' The name DeleteReconcile must match the one given to MyCommit and MyRollback below.
			If Not MyBeginTransaction("DeleteReconcile", False) Then
				MyMsgBox("Reconciliation deletion failed. Couldn't start transaction.", "Automation", False, "")
				Return False
			End If

			If Not MySQLQuickQuery("Select * from Reconciles WHERE ReconcileID = " & id, dt, False) Then
				MyMsgBox("Reconciliation deletion failed. Couldn't find record.", "Automation", False, "")
				GoTo err
			End If

			' These are the ledger entries the reconcile posted. An ID that fails ValidID means no
			' entry was posted, so that undo step is skipped.
			cID = CInt(dt.Rows(0)("ChargesEntryID"))
			eID = CInt(dt.Rows(0)("EarningsEntryID"))
			dID = CInt(dt.Rows(0)("AdjustEntryID"))
			CleanupDT(dt)

			If ValidID(cID) Then
				If Not TransactionEntryUndo(cID, True, True) Then
					MyMsgBox("Reconciliation deletion failed. Couldn't undo charges.", "Automation", False, "")
					GoTo err
				End If
			End If

			If ValidID(eID) Then
				If Not TransactionEntryUndo(eID, True, True) Then
					MyMsgBox("Reconciliation deletion failed. Couldn't undo earnings.", "Automation", False, "")
					GoTo err
				End If
			End If

			If ValidID(dID) Then
				If Not TransactionEntryUndo(dID, True, True) Then
					MyMsgBox("Reconciliation deletion failed. Couldn't undo adjustment.", "Automation", False, "")
					GoTo err
				End If
			End If

			' A result of -1 from MySQLExecute is taken as failure, and the whole transaction is
			' rolled back.
			If MySQLExecute("DELETE FROM Reconciles WHERE ReconcileID = " & id, False, "", False) = -1 Then
				MyMsgBox("Reconciliation deletion failed. Couldn't delete record.", "Automation", False, "")
				GoTo err
			End If
			If MySQLExecute("DELETE FROM ReconcileItems WHERE ReconcileID = " & id, False, "", False) = -1 Then
				MyMsgBox("Reconciliation deletion failed. Couldn't delete item records.", "Automation", False, "")
				GoTo err
			End If
			' Resetting ReconcileID to 0 makes these transactions count as unreconciled again for
			' DoNewReconcile.
			If MySQLExecute("UPDATE Transactions SET ReconcileID = 0 WHERE ReconcileID = " & id, False, "", False) = -1 Then
				MyMsgBox("Reconciliation deletion failed. Couldn't unflag transactions.", "Automation", False, "")
				GoTo err
			End If
			MyCommit("DeleteReconcile")
		End If

		FormMessage(0, "Reconciliation Update", id, 0)
		PickListIsOld(PicklistModule.PickMode.PM_Accounts)
		Return True

' Only reached by GoTo after MyBeginTransaction has succeeded, so there is always a transaction to
' roll back here.
err:
		MyRollback("DeleteReconcile")
		Return False
	End Function

	''' <summary>
	''' Looks for the line on a purchase-type PO ('P') that matches the job, service and part. True
	''' means the caller may go on to remove the buy-in: either the line was removed and committed,
	''' or it was not found and the user chose to carry on.
	''' </summary>
	Public Function RemoveItemFromPO(POID As Integer, jid As Integer, sid As Integer, pid As Integer) As Boolean
		Dim dt As DataTable = Nothing
		Dim iid As Integer
		Dim purchaselines As Integer = 0

		RemoveItemFromPO = False

		If MySQLQuickQuery("Select POItemID from POItems INNER JOIN POs ON POItems.POID = POs.POID WHERE POItems.POID = " & POID & " AND POType = 'P' AND JobID = " & jid & " AND ServiceID = " & sid & " AND PartID = " & pid, dt, False) Then
			' If more than one line matches, only the first is removed.
			iid = CInt(dt.Rows(0)("POItemID"))

			' We need to close any open POForms we have pointing to this PO
			' as we are going to completely change it (even deleting it)
			Dim forms = GetAllFormsOfType(GetType(POForm))

			' Open PO forms for this PO are closed before the PO is changed or deleted.
			For Each item As POForm In forms
				If GetInteger(item.POID.Text) = POID Then
					item.Close()
				End If
			Next
			CleanupDT(dt)

			If Not MyBeginTransaction("UpdatePO", True) Then Return False

			' If this undo or the totals query fails, control drops out of these blocks into err,
			' which rolls back.
			If TransactionPOUndo(POID) Then	' Undo the transactioning (if there is one) for the original buy-in purchase
				' The count still includes the line about to be deleted, so it is decremented
				' below. With 1 line it becomes 0 and the PO is deleted; with 3 lines it becomes 2
				' and the PO is posted again.
				If MySQLQuickQuery("Select Count(*) AS `Cnt` from POItems WHERE POID = " & POID, dt, False) Then
					purchaselines = CInt(dt.Rows(0)("Cnt"))	' Get the current purchaseline count
				End If

				If MySQLQuickQuery("SELECT TotalEx,TaxAmt,TotalInc from POItems WHERE POItemID = " & iid, dt, False) Then
					Dim r = dt.Rows(0)
					' Remove the item
					MySQLExecute("UPDATE POs SET POTotalEx = POTotalEx - " & r("TotalEx") & ", POTaxAmt = POTaxAmt - " & r("TaxAmt") & ", POTotalInc = POTotalInc - " & r("TotalInc") & " WHERE POID = " & POID, False, "", False)
					MySQLExecute("DELETE FROM POItems WHERE POItemID = " & iid, False, "", False)
					purchaselines -= 1

					If purchaselines <= 0 Then
						' No rows left so delete the PO altogether
						MySQLExecute("DELETE FROM POs WHERE POID = " & POID, False, "", False)
						' Payment allocations for the deleted PO are removed as well.
						DeletePOPayAlloc(POID)
					Else
						' There are other rows so just re-transaction the PO
						If Not TransactionPO(POID, "") Then GoTo err
					End If
					If Not MyCommit("UpdatePO") Then Return False

					FormMessage(0, "Bill Update", 0, 0)
					Return True
				End If
			End If
		Else
			If Not YesNo("The original order was not found. Do you want to remove the Buy-In from this job anyway?", "Remove anyway?") Then
				CleanupDT(dt)
				Return False
			End If
			Return True
		End If

err:
		MyRollback("UpdatePO")
		CleanupDT(dt)
		Return False
	End Function

	''' <summary>
	''' True when at least one unit is unallocated. For example, Quantity 3 with Allocated 2 gives
	''' 1, which is true; Quantity 2.5 with Allocated 2 gives 0.5, which is false.
	''' </summary>
	Public Function HaveRebuild(id As Integer) As Boolean
		Return MySQLCheckQuery("Select PartID from Parts WHERE PartID = " & id & " AND Quantity - Allocated >= 1", False)
	End Function

	''' <summary>
	''' Opens the details form of the part whose RebuildJobID equals the given job ID.
	''' </summary>
	Public Sub DoRebuild(id As Integer)
		Dim dt As DataTable = Nothing

		' Do the rebuild job specified by id
		If Not ValidID(id) Then Exit Sub

		If Not MySQLQuickQuery("Select PartID from Parts WHERE RebuildJobID = " & id, dt, False) Then
			MyMsgBox("Unable to find part record for rebuild " & id & ".", "Automation", False, "")
			Exit Sub
		End If

		DoPartDetails(CInt(dt.Rows(0)("PartID")), "")
		CleanupDT(dt)
	End Sub

	''' <summary>
	''' Collects every job tied to the PO, either through job lines or through PO lines that carry
	''' both a job and a service, and refreshes that job's buy-ins from the PO. OnlyThisJobID = 0
	''' means all jobs; any other value restricts the work to that one job.
	''' </summary>
	Public Sub UpdateJobsFromPO(POID As Integer, Optional quiet As Boolean = False, Optional OnlyThisJobID As Integer = 0)
		Dim jobpartstatus As StatusForm
		Dim dt As DataTable = Nothing
		Dim jtype As String
		Dim jobs As New List(Of Integer)
		Dim tempbuyins As New List(Of TempBuyinType)
		Dim jlst As List(Of Integer)

		If Not ValidID(POID) Then Exit Sub

		WaitOn()
		' Get a list of jobs that actually have joblines from this PO
		If MySQLQuickQuery("Select DISTINCT JobID from JobItems WHERE POID = " & POID & " AND JobID <> 0 ORDER BY JobID", dt, False) Then
			For i As Integer = 0 To dt.Rows.Count - 1
				Dim id = CInt(dt.Rows(i)("JobID"))
				If id = OnlyThisJobID Or OnlyThisJobID = 0 Then
					If Not jobs.Contains(id) Then jobs.Add(id)
				End If
			Next
		End If
		CleanupDT(dt)

		' Get a list of jobs that have items in the buylist from this PO
		If MySQLQuickQuery("Select DISTINCT JobID from POItems WHERE POID = " & POID & " AND JobID <> 0 AND ServiceID <> 0 ORDER BY JobID", dt, False) Then
			For i As Integer = 0 To dt.Rows.Count - 1
				Dim id = CInt(dt.Rows(i)("JobID"))

				' We're only interested in jobs that *aren't already* in the joblines list
				If (id = OnlyThisJobID Or OnlyThisJobID = 0) AndAlso Not jobs.Contains(id) Then jobs.Add(id)
			Next
		End If

		jobpartstatus = CreateStatus("Updating jobs...")

		' Create a list of jobs that are currently open and being edited
		jlst = New List(Of Integer)()
		' Job cards that are already open are noted before DoJobCard opens more, so only the ones
		' opened here are closed at the end.
		For Each jc As JobCardForm In Application.OpenForms.OfType(Of JobCardForm)().ToList()
			Dim nid As Integer = GetInteger(jc.JobID.Text)
			If ValidID(nid) AndAlso Not jlst.Contains(nid) Then jlst.Add(nid)
		Next

		For Each id As Integer In jobs
			jtype = GetJobType(id)
			' Closed jobs are skipped. The message is suppressed when quiet is set.
			If JobClosed(id) Then
				If Not quiet Then MyMsgBox("Job " & id & " is closed and cannot be updated.", "Automation", False, "")
			Else
				StatusUpdate(jobpartstatus, "Updating job " & id & "...", False)
				If jtype = "Rebuild" Then
					If Not MySQLQuickQuery("Select PartID from Parts WHERE RebuildJobID = " & id, dt, False) Then
						MyMsgBox("Unable to find part for rebuild job " & id, "Automation", False, "")
						Continue For
					End If
					Dim pid = DoPartDetails(CInt(dt.Rows(0)("PartID")), "")

					' Set Buy-Ins for this part
					If pid > 0 Then
						Dim f = GetFormRefFromID(pid)

						If TypeOf f Is PartDetailsForm Then
							Dim pc As PartDetailsForm = CType(f, PartDetailsForm)
							' Buy-ins for this PO are removed before being added again, so running
							' this more than once does not stack them.
							pc.PO_RemoveBuyins(POID)	' Delete buy-ins for this PO
							If MySQLQuickQuery("Select POs.POType,POItems.POItemID,POItems.ServiceID,POItems.PartID,Parts.PartType,POs.POID,POItems.Qty FROM (POs INNER JOIN POItems ON POs.POID = POItems.POID) INNER JOIN Parts ON Parts.PartID = POItems.PartID WHERE POs.POID = " & POID & " AND POItems.JobID = " & id & " AND POItems.ServiceID <> 0", dt, False) Then
								For j As Integer = 0 To dt.Rows.Count - 1
									Dim dr = dt.Rows(j)
									pc.PO_AddBuyIn(CInt(dr("PartID")), CInt(dr("POID")), CDbl(dr("Qty")), CStr(dr("PartType")))
									' Only parts of type Buy-In stay linked to the job. Other PO
									' lines are unlinked after one pass, so a later run does not
									' add them again.
									If dr("PartType").ToString <> "Buy-In" Then
										' Unlink this row from the job so we don't get multiple buy-ins in the future
										MySQLExecute("UPDATE POItems SET JobID = 0, ServiceID = 0 WHERE POItemID = " & dr("POItemID"), False, "", False)
									End If
								Next
							End If
							pc.CalcRebuild()
							pc.SaveRebuild()
							pc.Close()
						Else
							MyMsgBox("Unable to load part.", "Automation", False, "")
						End If
					End If

				ElseIf jtype = "Booking" And id <> OnlyThisJobID Then
				ElseIf jtype = "" Then
					' An empty job type unlinks every PO line pointing at this job, whatever PO it
					' belongs to.
					MySQLExecute("UPDATE POItems SET JobID = 0, ServiceID = 0 WHERE JobID = " & id, False, "", False)
				Else
					' Update job stuff
					Dim jc As Integer = DoJobCard(id, "", 0, 0, True)
					If jc > 0 Then
						Dim f = GetFormRefFromID(jc)

						If TypeOf f Is JobCardForm Then
							Dim jcr As JobCardForm = CType(f, JobCardForm)
							jcr.PO_RemoveBuyins(POID)	' Delete buy-ins for this PO
							tempbuyins.Clear()
							' Rows are copied into tempbuyins first, because adding and removing
							' buy-ins can change the data this query reads.
							If MySQLQuickQuery("Select POs.POType,POs.LinkPOID,POItems.POItemID,POItems.ServiceID,POItems.PartID,Parts.PartType,POs.POID,POItems.Qty,POItems.Received FROM (POs INNER JOIN POItems ON POs.POID = POItems.POID) INNER JOIN Parts ON Parts.PartID = POItems.PartID WHERE POs.POID = " & POID & " AND POItems.JobID = " & id & " AND POItems.ServiceID <> 0", dt, False) Then
								For j As Integer = 0 To dt.Rows.Count - 1
									Dim dr = dt.Rows(j)
									' Note that we cache the values before we add/remove the buy-ins
									' as they can alter the recordset we are using to build the list
									' We should always try and avoid live recordset enumeration...
									Dim tb As New TempBuyinType With {
										.POType = dr("POType").ToString,
										.POItemID = GetInteger(dr("POItemID")),
										.ServiceID = GetInteger(dr("ServiceID")),
										.PartID = GetInteger(dr("PartID")),
										.PartType = dr("PartType").ToString,
										.POID = GetInteger(dr("POID")),
										.Qty = GetDouble(dr("Qty")),
										.Received = GetDouble(dr("Received")),
										.LinkPOID = GetInteger(dr("LinkPOID"))
									}
									tempbuyins.Add(tb)
								Next
							End If
							CleanupDT(dt)
							' Now actually add the buy-ins
							For Each tb In tempbuyins
								' Types B and P are added as buy-ins and C is credited. Rows of
								' any other PO type are only considered for unlinking.
								If tb.POType = "B" Or tb.POType = "P" Then
									jcr.PO_AddBuyIn(tb.ServiceID, tb.PartID, tb.POID, tb.LinkPOID, tb.Qty, tb.Received, tb.POType, tb.PartType)
								ElseIf tb.POType = "C" Then
									jcr.PO_CreditBuyIn(tb.ServiceID, tb.PartID, tb.POID, tb.Qty)
								End If
								If tb.PartType <> "Buy-In" Then
									' Unlink this row so we don't get multiple buy-ins in the future
									MySQLExecute("UPDATE POItems SET JobID = 0, ServiceID = 0 WHERE POItemID = " & tb.POItemID, False, "", False)
								End If
							Next
							jcr.JobFigures()		' Recalc invoicing totals
							jcr.SaveJob("UpdateJobsFromPO", False)
							' The card stays open if it is the requested job or was already open
							' before this call.
							If id <> OnlyThisJobID And Not jlst.Contains(id) Then jcr.Close()
						End If
					End If
				End If
			End If
		Next

		' Jobs skipped with Continue For still reach this point, so the status form is removed and
		' the wait state is cleared.
		NoStatus(jobpartstatus)

		CleanupDT(dt)
		WaitOff()
	End Sub

	''' <summary>
	''' For each Inventory or Buy-In line on the PO, derives a per-unit cost and writes it to the
	''' part when it differs from the current cost by at least 1%. All updates run as one batch, and
	''' the changed parts are then listed in a ProfitCheckForm.
	''' </summary>
	Public Sub UpdateCosts(POID As Integer)
		Dim dt As DataTable = Nothing
		Dim sql As String = ""
		Dim cost As Decimal
		Dim unitcost As Decimal

		' Update the main cost from a PO

		Dim prof As List(Of ProfPartType) = New List(Of ProfPartType)

		If MySQLQuickQuery("Select TaxIncluded,TotalInc,UnitPrice,POItems.Qty,Parts.PartID,Part,PartNumber,PartType,Cost FROM POItems INNER JOIN Parts ON POItems.PartID = Parts.PartID WHERE POID = " & POID & " AND (PartType = 'Inventory' OR PartType = 'Buy-In')", dt, False) Then
			For i As Integer = 0 To dt.Rows.Count - 1
				Dim r = dt.Rows(i)
				Dim diff As Double

				' Lines with zero quantity are skipped, which also keeps the division below from
				' dividing by zero.
				If GetDouble(r("Qty")) <> 0 Then
					If Not GetBoolean(r("TaxIncluded")) Then
						' Tax is not included so the cost per unit is just the Unit Price
						cost = GetCurrency(r("UnitPrice"))
					Else
						' Calculate the cost per unit from the total including tax
						cost = MyRound(GetCurrency(GetCurrency(r("TotalInc")) / GetDouble(r("Qty"))))
					End If

					unitcost = GetCurrency(r("Cost"))

					diff = 0.0#
					If cost <> unitcost Then
						' Update the unit cost of the Part
						If unitcost = 0 Then
							diff = 0.0#
						Else
							' The change is a relative fraction. A new cost of 10.50 against 10.00
							' gives 0.05 and is applied; 10.05 against 10.00 gives 0.005 and is
							' ignored.
							diff = CDbl(cost / unitcost - 1)
							If diff > -0.01 And diff < 0.01 Then Continue For	' Ignore small differences
						End If

						Dim pp As New ProfPartType With {
							.PartID = GetInteger(r("PartID")),
							.PartNumber = r("PartNumber").ToString,
							.Part = r("Part").ToString,
							.PartType = r("PartType").ToString,
							.oldcost = unitcost,
							.newcost = cost,
							.diff = diff
						}
						prof.Add(pp)

						AddToBatchSQL("UPDATE Parts SET Cost = " & cost & " WHERE PartID = " & r("PartID").ToString, sql, False, False)
					End If
				End If
			Next
		End If
		CleanupDT(dt)
		' Nothing is executed when no part needed changing.
		If sql <> "" Then MySQLExecute(sql, False, "Update costs", False)

		If prof.Count > 0 Then
			Dim pc = New ProfitCheckForm()
			pc.PrepMe()
			For Each pp In prof
				pc.ProfitGrid.Rows.Add()
				Dim rn = pc.ProfitGrid.Rows.Count - 1
				pc.ProfitGrid.CellValues(rn, 0) = pp.PartID
				pc.ProfitGrid.CellValues(rn, 1) = pp.PartNumber
				pc.ProfitGrid.CellValues(rn, 2) = pp.Part
				pc.ProfitGrid.CellValues(rn, 3) = pp.PartType
				pc.ProfitGrid.CellValues(rn, 4) = pp.oldcost
				pc.ProfitGrid.CellValues(rn, 5) = pp.newcost
				pc.ProfitGrid.CellValues(rn, 6) = pp.diff
				' The last column starts unchecked for every listed part.
				pc.ProfitGrid.CellValues(rn, 7) = False
			Next
			MyShowForm(pc)
		End If
	End Sub

	''' <summary>
	''' Replaces all job lines with one line per grid row. Row 0 is flagged Main, and Sequence
	''' follows the row order. The DELETE is always queued, so an empty grid leaves the job with no
	''' lines at all.
	''' </summary>
	Public Sub UpdateBookingServices(BDF As BookingDetailsForm, jid As Integer)
		Dim first As Boolean
		Dim sql As String = ""

		' Updates the actual job lines (JobItems) to correspond
		' to the requested screen services

		If Not ValidID(jid) Then Exit Sub

		AddToBatchSQL("DELETE FROM JobItems WHERE JobID = " & jid, sql, False, False)
		For i As Integer = 0 To BDF.ServiceGrid.Rows.Count - 1
			Dim sid = GetInteger(BDF.ServiceGrid.CellValues(i, 0))
			Dim est = GetDouble(BDF.ServiceGrid.CellValues(i, 2))
			If i = 0 Then
				first = True
			Else
				first = False
			End If
			' The Boolean first is concatenated as True or False, which MySQL reads as a boolean
			' literal.
			AddToBatchSQL("INSERT INTO JobItems (JobID,ServiceID,Est,Main,Sequence) VALUES (" & jid & "," & sid & "," & est & "," & first & "," & i & ")", sql, False, False)
		Next
		If sql <> "" Then MySQLExecute(sql, False, "Update booking services", False)
	End Sub

	''' <summary>
	''' Only changes Est on existing service lines (PartID = 0) that match by service. Grid rows
	''' with no matching line change nothing, and no lines are added or removed.
	''' </summary>
	Public Sub UpdateJobBookingServicesEst(BDF As BookingDetailsForm, jid As Integer)
		If Not ValidID(jid) Then Exit Sub

		Dim sql As String = ""

		For i As Integer = 0 To BDF.ServiceGrid.Rows.Count - 1
			Dim sid = GetInteger(BDF.ServiceGrid.CellValues(i, 0))
			Dim est = GetDouble(BDF.ServiceGrid.CellValues(i, 2))
			AddToBatchSQL("UPDATE JobItems SET Est = " & est.ToString & " WHERE JobID = " & jid & " AND ServiceID = " & sid & " AND PartID = 0", sql, False, False)
		Next
		If sql <> "" Then MySQLExecute(sql, False, "Update booking estimates", False)
	End Sub

End Module
