''' <summary>
''' Hides client, supplier, part and vehicle records (sets Hidden = True) when they show no activity
''' on or after a cut-off date the user picks. The process button disables the form's buttons, runs
''' UnusedClick, and then turns them back on. UnusedClick reads the date and, for each checked
''' table, loads the visible IDs, probes related tables for each ID, batches UPDATE statements into
''' one string, executes that batch and reports a count. FormReady is shared by the load handler,
''' FormIsBusy and the click handler, and it gates starting a run.
''' </summary>
Public Class UpdateListsForm

    ''' <summary>
    ''' FormReady is set only after CalendarActivate, so the process button ignores clicks until
    ''' loading has finished.
    ''' </summary>
    Private Sub UpdateListsForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        CalendarActivate(Me)

        FormReady = True

    End Sub

    ''' <summary>
    ''' Only buttons that share ProcessBut's parent container are toggled. Setting FormReady to the
    ''' opposite of Busy makes ProcessBut_Click refuse a second run while one is in progress.
    ''' </summary>
    Private Sub FormIsBusy(Busy As Boolean)
        ' Enables / disables buttons on form while an operation is running so user doesn't click something and cause a problem.

        Dim i As Control
        For Each i In ProcessBut.Parent.Controls
            If TypeOf i Is Button Then i.Enabled = Not Busy
        Next

        FormReady = Not Busy

    End Sub


    ''' <summary>
    ''' For each checked table, a record stays visible if any probe query finds a row for it.
    ''' Otherwise an UPDATE is queued through AddToBatchSQL, and each table's batch runs in a single
    ''' MySQLExecute call. UnusedDT, UpdateList and UnusedCount are declared once and reused across
    ''' the four sections, which always run in the order clients, suppliers, parts, vehicles.
    ''' </summary>
    Private Sub UnusedClick()

        Dim UnusedDT As DataTable = Nothing
        Dim UpdateList As String = ""
        Dim ProgressTimer As Double
        Dim UnusedCount As Integer = 0
        Dim CutOffDate As Integer = GetMyDateFromString(UnusedDate.Text)

        ' A zero result from GetMyDateFromString is treated as no date chosen, and nothing runs.
        If CutOffDate = 0 Then
            MyMsgBox("You must select a date.", "Automation", False, "")
            Exit Sub
        End If

        ' At least one table checkbox is required, otherwise the method stops before any query.
        If Not (ClientsTable.Checked Or VehiclesTable.Checked Or SuppliersTable.Checked Or PartsTable.Checked) Then
            MyMsgBox("You must select a table.", "Automation", False, "")
            Exit Sub
        End If

        If ClientsTable.Checked Then

            ' A False from InitOp exits the whole method, so later checked tables are not
            ' processed either.
            If Not InitOp("Checking for unused clients...", False, False, False) Then Exit Sub
            ProgressTimer = DateAndTime.Timer
            UnusedCount = 0
            ' Only rows not yet hidden are examined, so clients that are already hidden are
            ' neither counted nor updated again.
            If MySQLQuickQuery("Select ClientID FROM Clients WHERE Hidden = False", UnusedDT, False) Then
                For i = 0 To UnusedDT.Rows.Count - 1

                    Dim ClientID As Integer = CInt(UnusedDT.Rows(i)("ClientID"))

                    'First check that the client is not related to an active job.
                    If Not (MySQLCheckQuery("Select ClientID from Jobs WHERE (ClosedDate = 0 OR ClosedDate >= " & CutOffDate & ") AND ClientID = " & ClientID & " LIMIT 1", False) _
                        Or MySQLCheckQuery("Select OtherID from Transactions WHERE TransDate >= " & CutOffDate & " AND OtherType = 'C' AND OtherID = " & ClientID & " LIMIT 1", False) _
                        Or MySQLCheckQuery("Select ClientID from Payments WHERE PaymentDate >= " & CutOffDate & " AND ClientID = " & ClientID & " LIMIT 1", False) _
                        ) Then

                        ' This is reached only when all three probes found nothing. That means no
                        ' job with ClosedDate 0 or closed on or after the cut-off, no transaction
                        ' with OtherType 'C' and no payment dated on or after the cut-off. LIMIT 1
                        ' lets each probe stop at its first match.
                        AddToBatchSQL("UPDATE Clients SET Hidden = True WHERE ClientID = " & ClientID, UpdateList, False, False)
                        UnusedCount += 1
                    End If

                    ' Progress reporting is throttled. Timer returns seconds since midnight, so
                    ' with ProgressTimer at 100.2 and Timer at 100.8 the 0.6 second gap exceeds
                    ' 0.5. The status then shows i out of Rows.Count and the mark resets to 100.8.
                    If DateAndTime.Timer - ProgressTimer > 0.5 Then
                        OpStatusProgressUpdate(i, UnusedDT.Rows.Count, "records")
                        ProgressTimer = DateAndTime.Timer
                    End If

                Next
            End If
            CleanupDT(UnusedDT)

            ' An empty UpdateList means no statement was queued, so no execute call is made.
            If UpdateList <> "" Then MySQLExecute(UpdateList, False, "Hiding unused clients", False)

            ' EndOp closes the operation opened by InitOp before the result message is shown.
            EndOp(False)
            If UnusedCount = 0 Then
                MyMsgBox("No unused clients records found.", "Automation", False, "")
            Else
                MyMsgBox(UnusedCount & " unused client records flagged as inactive.", "Automation", False, "")
            End If

        End If

        If SuppliersTable.Checked Then

            If Not InitOp("Checking for unused suppliers...", False, False, False) Then Exit Sub
            ProgressTimer = DateAndTime.Timer
            UnusedCount = 0
            If MySQLQuickQuery("Select SupplierID FROM Suppliers WHERE Hidden = False", UnusedDT, False) Then
                Dim SupplierID As Integer
                For i = 0 To UnusedDT.Rows.Count - 1

                    'First, check if the supplier has any records with a record date on or after the cut-off date entered by the user, skipping if so.
                    'Check purchase orders (created or changed)
                    'Check transactions (payments and credits)
                    'Check payments (payments made)

                    SupplierID = CInt(UnusedDT.Rows(i)("SupplierID"))

                    ' Suppliers are probed through purchase orders by PODate, transactions with
                    ' OtherType 'S', and payments, instead of through jobs.
                    If Not (MySQLCheckQuery("Select SupplierID from POs WHERE PODate >= " & CutOffDate & " AND SupplierID = " & SupplierID, False) _
                            Or MySQLCheckQuery("Select OtherID from Transactions WHERE TransDate >= " & CutOffDate & " AND OtherType = 'S' AND OtherID = " & SupplierID, False) _
                            Or MySQLCheckQuery("Select SupplierID from Payments WHERE PaymentDate >= " & CutOffDate & " AND SupplierID = " & SupplierID, False) _
                            ) Then

                        AddToBatchSQL("UPDATE Suppliers SET Hidden = True WHERE SupplierID = " & SupplierID, UpdateList, False, False)
                        UnusedCount += 1
                    End If

                    If DateAndTime.Timer - ProgressTimer > 0.5 Then
                        OpStatusProgressUpdate(i, UnusedDT.Rows.Count, "records")
                        ProgressTimer = DateAndTime.Timer
                    End If

                Next
            End If
            CleanupDT(UnusedDT)

            If UpdateList <> "" Then MySQLExecute(UpdateList, False, "Hiding unused suppliers", False)

            EndOp(False)
            If UnusedCount = 0 Then
                MyMsgBox("No unused supplier records found.", "Automation", False, "")
            Else
                MyMsgBox(UnusedCount & " unused supplier records flagged as inactive.", "Automation", False, "")
            End If

        End If

        If PartsTable.Checked Then

            ' Declining this prompt exits the method, so a checked vehicles section does not run
            ' either.
            If Not YesNo("This action will make all parts with no quantities on hand and no sales or purchasing history since the selected date inactive." & vbCrLf & vbCrLf & "Do you wish to continue?", "Make parts inactive?") Then Exit Sub

            'Used on a pbo or quote or in a sale/purchase transaction that happened on or after the selected date remains active.

            If Not InitOp("Checking for unused parts...", False, False, False) Then Exit Sub
            ProgressTimer = DateAndTime.Timer
            UnusedCount = 0
            ' Only parts with Quantity = 0 are candidates, so any stock on hand keeps a part
            ' visible without further queries.
            If MySQLQuickQuery("Select PartID FROM parts WHERE Hidden = False AND Quantity = 0", UnusedDT, False) Then
                Dim PartID As Integer
                For i = 0 To UnusedDT.Rows.Count - 1

                    PartID = CInt(UnusedDT.Rows(i)("PartID"))

                    ' A part stays visible if it appears on a job item of a job with ClosedDate 0
                    ' or closed on or after the cut-off. It also stays visible if it appears on a
                    ' PO item whose PO is dated on or after the cut-off.
                    If Not (MySQLCheckQuery("Select PartID FROM JobItems INNER JOIN Jobs ON JobItems.JobID = Jobs.JobID WHERE (ClosedDate = 0 OR ClosedDate >= " & CutOffDate & ") AND PartID = " & PartID, False) _
                        Or MySQLCheckQuery("Select PartID from POItems INNER JOIN POs ON POItems.POID = POs.POID WHERE PODate >= " & CutOffDate & " AND PartID = " & PartID, False) _
                        ) Then

                        AddToBatchSQL("UPDATE Parts SET Hidden = True WHERE PartID = " & PartID, UpdateList, False, False)
                        UnusedCount += 1
                    End If

                    If DateAndTime.Timer - ProgressTimer > 0.5 Then
                        OpStatusProgressUpdate(i, UnusedDT.Rows.Count, "records")
                        ProgressTimer = DateAndTime.Timer
                    End If

                Next
            End If
            CleanupDT(UnusedDT)

            If UpdateList <> "" Then MySQLExecute(UpdateList, False, "Hiding unused parts", False)

            EndOp(False)
            If UnusedCount = 0 Then
                MyMsgBox("No unused part records found.", "Automation", False, "")
            Else
                MyMsgBox(UnusedCount & " unused part records flagged as inactive.", "Automation", False, "")
            End If

        End If

        If VehiclesTable.Checked Then

            ' Unlike the other sections, a False from InitOp here only skips this section, but
            ' since it is last nothing else is affected.
            If InitOp("Checking for unused vehicles...", False, False, False) Then
                ProgressTimer = DateAndTime.Timer
                UnusedCount = 0
                If MySQLQuickQuery("Select VehicleID FROM Vehicles WHERE Hidden = False", UnusedDT, False) Then
                    Dim VehicleID As Integer
                    For i = 0 To UnusedDT.Rows.Count - 1

                        VehicleID = CInt(UnusedDT.Rows(i)("VehicleID"))

                        ' Jobs are the only activity probe for vehicles; transactions and payments
                        ' are not consulted.
                        If Not (MySQLCheckQuery("Select VehicleID from Jobs WHERE (ClosedDate = 0 OR ClosedDate >= " & CutOffDate & ") AND VehicleID = " & VehicleID & " LIMIT 1", False)) Then

                            AddToBatchSQL("UPDATE Vehicles SET Hidden = True WHERE VehicleID = " & VehicleID, UpdateList, False, False)
                            UnusedCount += 1
                        End If

                        If DateAndTime.Timer - ProgressTimer > 0.5 Then
                            OpStatusProgressUpdate(i, UnusedDT.Rows.Count, "records")
                            ProgressTimer = DateAndTime.Timer
                        End If

                    Next
                End If
                CleanupDT(UnusedDT)

                If UpdateList <> "" Then MySQLExecute(UpdateList, False, "Hiding unused vehicles", False)

                EndOp(False)
                If UnusedCount = 0 Then
                    MyMsgBox("No unused vehicle records found.", "Automation", False, "")
                Else
                    MyMsgBox(UnusedCount & " unused vehicle records flagged as inactive.", "Automation", False, "")
                End If

            End If

        End If

    End Sub


    ''' <summary>
    ''' Exits at once while FormReady is False, as during loading or while a run is in progress.
    ''' FormIsBusy(False) then restores the buttons after UnusedClick returns.
    ''' </summary>
    Private Sub ProcessBut_Click(sender As Object, e As EventArgs) Handles ProcessBut.Click

        If Not FormReady Then Exit Sub
        FormIsBusy(True)

        UnusedClick()

        FormIsBusy(False)

    End Sub

    Private Sub CutoffDateBut_Click(sender As Object, e As EventArgs) Handles CutoffDateBut.Click

        ' UnusedDate is the text box whose text UnusedClick parses into the cut-off date.
        CalendarSelector(Me, UnusedDate)

    End Sub


End Class
