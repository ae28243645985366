' Opens external utilities, forms and record editors, and deletes job and accounting records
' inside named database transactions. Most Do* routines call DoForm with a PickMode and either an
' existing ID or, for ID 0, an array of name/value pairs that seeds a new record. They then use
' GetFormRefFromID on the returned form ID to finish setting up the form. Deletes follow one
' order: confirm with the user unless quiet, begin a named transaction, run the matching
' Transaction*Undo routine, then either commit, send FormMessage to open forms and mark pick lists
' stale, or roll back. The module-level doingJCF flag stops DoJobCard from running inside itself.
Imports Automation.Glob

Partial Module FormUtilModule
    ''' <summary>
    ''' Set to True while DoJobCard_ runs, so a nested DoJobCard call returns 0 instead of opening a
    ''' second job card. It is cleared once the inner call returns.
    ''' </summary>
    Private doingJCF As Boolean

    ''' <summary>
    ''' Finds an external program and launches it, returning False if the user declines or cancels.
    ''' The path comes first from the Utils settings section under the key what. If that is empty,
    ''' three known names get a fixed default path, and any other name starts with an empty path.
    ''' </summary>
    Public Function OpenUtil(ByVal what As String) As Boolean
        Dim util As String = GetIniVal("Utils", what)
        If util = "" Then
            Select Case what
                Case "Tax Withheld Calculator"
                    util = "C:\Program Files\TWC\TID.exe"
                Case "ASQ"
                    util = "C:\Program Files\AUTO-TECH\AutoService Quote\ASQuote.exe"
                Case "Technical Specs List"
                    util = "C:\AXP\AXP.exe"
            End Select
        End If
        ' Loops until MyFileExists accepts the path. Each pass asks the user and then opens a file
        ' dialog seeded with the folder and file name of the last path tried. Declining the
        ' question or cancelling the dialog returns False, and nothing is saved.
        Do Until MyFileExists(util)
            If YesNo("Unable to find " & util & " (" & what & ")" & vbCrLf & vbCrLf & "Would you like to specify it's location?", "Find program") = False Then Return False
            ' An empty path gets an empty starting folder instead of being passed to
            ' Path.GetDirectoryName.
            Dim path As String = If(util = "", "", IO.Path.GetDirectoryName(util))
            Dim file As String = IO.Path.GetFileName(util)
            util = FileDLG("Program location", file, path, 2, 3, 1, GetMainFormRef)
            If util = "" Then Return False
        Loop
        ' The path is written back even when it came from the settings unchanged, so later calls
        ' find it under the same key without asking.
        SetIniVal("Utils", what, util)
        LaunchURL(util)
        Return True
    End Function
    ''' <summary>
    ''' Brings up the single clock form. If the active MDI child was a job card with a valid job ID,
    ''' that job is loaded into the clock form and processed.
    ''' </summary>
    Private Sub DoClockOn()
        Dim fref As Form = Nothing
        Dim jid As String = ""
        ' The job ID is read first, while the job card is still the active child.
        fref = GetMainFormRef.ActiveMdiChild
        If TypeOf fref Is JobCardForm Then jid = CType(fref, JobCardForm).JobID.Text
        Dim ClockID As Integer = GoToUniqueForm(GetType(ClockForm), True)
        ' GoToUniqueForm returns a form ID, which GetFormRefFromID maps back to the form. The type
        ' test skips the setup if no clock form comes back.
        fref = GetFormRefFromID(ClockID)
        If TypeOf fref Is ClockForm Then
            With CType(fref, ClockForm)
                If ValidID(jid) Then
                    .JobCombo.Text = jid
                    .ProcessJob()
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Brings up the single time form. The returned ID is not used.
    ''' </summary>
    Private Sub DoTimeOn()
        Dim ClockID As Integer = GoToUniqueForm(GetType(TimeForm), True)
    End Sub
    ''' <summary>
    ''' Same as DoTimeOn but for the marketing form, and without the second argument to
    ''' GoToUniqueForm.
    ''' </summary>
    Public Sub DoMarketing()
        Dim MarketingID As Integer = GoToUniqueForm(GetType(MarketingForm))
    End Sub
    ''' <summary>
    ''' Called when a bill or credit is being deleted. This never gets called for POs because once something has been accually ordered it
    ''' can not be deleted (even if it has not arrived). It can only ever be cancelled. A cancelled PO will have no items linked to it,
    ''' so has no possible effect on stock / accrued cost etc.
    ''' 
    ''' Similarly, a purchase order may only be deleted from a job once the parts haven't yet been ordered. This calls DO POORDER in the
    '''     JOB form's code, to make sure that there is a POitem associated with the PO. If there isn't then this PO is free to delete.
    ''' </summary>
    Public Function DoDeletePO(ByVal POID As Integer, ByVal what As String, Optional ByVal quiet As Boolean = False) As Boolean
        ' Refuses the delete if any item of this PO is on a job whose ClosedDate is above zero.
        ' This check runs even when quiet is True.
        If MySQLCheckQuery("Select ClosedDate from Jobs INNER JOIN POItems On Jobs.JobID = POItems.JobID WHERE POID = " & POID & " And ClosedDate > 0") Then
            MyMsgBox("This " & what & " has items that are linked To closed jobs. It cannot be deleted unless those jobs are reopened.")
            Return False
        End If
        ' The payment status only chooses the wording of the confirmation, and quiet skips both
        ' prompts. A status not listed here goes ahead with no prompt.
        Select Case FindPaymentStatus("POID", POID)
            Case PaymentStatusEnum.PS_None
                If quiet = False Then
                    If YesNo("Are you sure you want To delete this " & what & "?", "Delete " & what & "?") = False Then Return False
                End If
            Case PaymentStatusEnum.PS_Alloc, PaymentStatusEnum.PS_Part
                If quiet = False Then
                    If YesNo("This " & what & " has payments allocated To it. Deleting it will undo these allocations." & vbCrLf & vbCrLf & "Do you want To Continue?", "Undo allocations?") = False Then Return False
                End If
        End Select

        ' TransactionPOUndo reverses the PO's effects inside the DeletePO transaction. Rows are
        ' removed only if it succeeds; otherwise the transaction is rolled back, the PO stays, and
        ' False is returned.
        If Not MyBeginTransaction("DeletePO") Then Return False
        If TransactionPOUndo(POID) Then
            MyCommit("DeletePO")
            ' These steps run after the commit. UpdateJobsFromPO sits between deleting the items
            ' and deleting the PO row, so it runs while the PO row still exists but its items are
            ' already gone.
            MySQLExecute("DELETE FROM POItems WHERE POID = " & POID)
            UpdateJobsFromPO(POID)
            MySQLExecute("DELETE FROM POs WHERE POID = " & POID)
            DeletePOPayAlloc(POID)
            ' The message name is built from what; for example, what = "Bill" sends "Bill Update".
            ' The account and client pick lists are then marked for reload.
            FormMessage(0, what & " Update", POID)
            PickListIsOld(PickMode.PM_Accounts)
            PickListIsOld(PickMode.PM_Clients)
            Return True
        Else
            MyRollback("DeletePO")
            Return False
        End If
    End Function
    ''' <summary>
    ''' Only checks and confirms a job deletion; it deletes nothing itself. With Adjustments access
    ''' it opens a new adjustment form seeded with the job ID and AdjType "Deletion", and passes
    ''' FormID through.
    ''' </summary>
    Public Sub DoDeleteJob(ByVal jid As Integer, Optional FormID As Integer = 0)
        Dim dt As DataTable = Nothing
        Dim msg As String = ""
        ' Counts job items bought in through a PO (POID not 0) to add a Buy-In warning to the
        ' prompt. If the query fails, the warning is simply left out.
        If MySQLQuickQuery("Select Count(*) AS `Cnt` from JobItems WHERE JobID = " & jid & " AND POID <> 0", dt) Then
            If dt.Rows(0).Item("Cnt") > 0 Then
                msg = "This job has Buy-Ins. Deleting it will remove these Buy-Ins from their original orders." & vbCrLf & vbCrLf
            End If
        End If
        CleanupDT(dt)
        ' Only the wording differs between statuses, and declining either prompt returns before
        ' anything opens. Any other status skips the prompt.
        Select Case FindPaymentStatus("JobID", jid)
            Case PaymentStatusEnum.PS_None
                If YesNo("WARNING!" & vbCrLf & vbCrLf & msg & _
                    "Are you sure you want to delete this job?", "Delete Job?") = False Then Return
            Case PaymentStatusEnum.PS_Alloc, PaymentStatusEnum.PS_Part
                If YesNo("WARNING!" & vbCrLf & vbCrLf & msg & _
                         "This job has payments allocated to it. Deleting it will undo these allocations." & vbCrLf & vbCrLf & _
                         "Do you want to continue?", "Delete Job?") = False Then Exit Sub
        End Select

        ' Without Adjustments access the user can confirm, but nothing further happens.
        If CheckAccess(eForm.Adjustments) Then
            DoForm(PickMode.PM_Adjustments, 0, {"JobID", jid, "AdjType", "Deletion"}, FormID)
        End If

    End Sub
    ''' <summary>
    ''' Delete the job specified by JID. 
    ''' Basic rules / restrictions:
    ''' 1. It is illegal to delete any job that has time recorded against it
    ''' 2. It is legal to delete a job that has payments allocated to it. This has the following effects
    '''    A. Delete any time Associated with the job (likely blocked already by rule 1)
    '''    B. It unwinds the allocation on any buy-in, effectively erasing the account payable for the original PO
    '''    C. It zaps any link between the JobItems and the POItems, effectively zapping any buy-in link
    '''    D. It cancels the JobItems associated with this job
    '''    E. It deletes all advance payments or refunds that havebeen allocated to this job
    '''       
    ''' </summary>
    Public Function DoDeleteJob2(ByVal jid As Integer) As Boolean
        ' TransactionJobUndo and then JobModule.UndoJob must both succeed inside the DeleteJob
        ' transaction. If either fails, control falls through to the rollback and False is
        ' returned.
        If Not MyBeginTransaction("DeleteJob") Then Return False
        If TransactionJobUndo(jid) Then
            If JobModule.UndoJob(jid, True) Then
                MyCommit("DeleteJob")
                ' After the commit, every open job card whose JobID box converts through
                ' GetInteger to jid is closed. SaveOriginalValues is called on each before Close.
                Dim l As List(Of Form) = GetAllFormsOfType(GetType(JobCardForm))
                For Each f In l
                    With CType(f, JobCardForm)
                        If GetInteger(.JobID.Text) = jid Then
                            .SaveOriginalValues()
                            .Close()
                        End If
                    End With
                Next
                ' Open booking details forms for the same job are closed the same way.
                l = GetAllFormsOfType(GetType(BookingDetailsForm))
                For Each f In l
                    With CType(f, BookingDetailsForm)
                        If GetInteger(.JobID.Text) = jid Then
                            .SaveOriginalValues()
                            .Close()
                        End If
                    End With
                Next
                ' The rest of the cleanup is gathered into one batch string. POItems keep their
                ' rows but lose their job and service links, and the job's TechTime2 rows are
                ' deleted.
                Dim SQL As String = ""
                AddToBatchSQL("UPDATE POItems SET JobID = 0, ServiceID = 0 WHERE JobID = " & jid, SQL)
                AddToBatchSQL("DELETE FROM TechTime2 WHERE JobID = " & jid, SQL)

                ' DeleteJobPayAlloc adds its own statements to the same batch. The batch runs
                ' after the commit, and only if it is not empty.
                DeleteJobPayAlloc(jid, SQL)
                If SQL <> "" Then MySQLExecute(SQL, , "Job deletion", False)
                FormMessage(0, "Job Update", jid)
                PickListIsOld(PickMode.PM_Accounts)
                PickListIsOld(PickMode.PM_Clients)
                Return True
            End If
        End If
        MyRollback("DeleteJob")
        Return False
    End Function

    ''' <summary>
    ''' Depending on the POType field in the PO table, show a bill, credit, purchase order or effective order in this form.
    ''' </summary>
    Public Sub DoPO(ByVal POID As Integer)
        ' Reads the PO's POType letter and hands off to the bill ("B"), credit ("C") or purchase
        ' order ("P") opener. Any other letter, or a missing row, opens nothing.
        Dim dt As DataTable = Nothing
        If MySQLQuickQuery("Select POType FROM POs WHERE POID = " & POID, dt) Then
            Select Case dt.Rows(0).Item("POType")
                Case "B"
                    DoBill(POID)
                Case "C"
                    DoCredit(POID)
                Case "P"
                    DoPurchaseOrder(POID)
            End Select
        End If
        CleanupDT(dt)
    End Sub
    ''' <summary>
    ''' Opens bill id, or a new bill when id is 0, and returns the form ID from DoForm. A new bill
    ''' is seeded with the linked job, service and supplier, and with supid 0 the form's
    ''' ChooseSupplier(0) is called. An existing bill runs CheckForCategories(False) unless
    ''' SkipCheck is True.
    ''' </summary>
    Public Function DoBill(ByVal id As Integer, Optional jid As Integer = 0, Optional sid As Integer = 0,
                           Optional supid As Integer = 0, Optional SkipCheck As Boolean = False) As Integer
        Dim bid As Integer = 0
        If id = 0 Then
            bid = DoForm(PickMode.PM_Bills, 0, {"LinkJobID", jid, "LinkServiceID", sid, "POType", "B", "SupplierID", supid})
            If supid = 0 Then
                Dim f = GetFormRefFromID(bid)
                If TypeOf f Is POForm Then CType(f, POForm).ChooseSupplier(0)
            End If
        Else
            bid = DoForm(PickMode.PM_Bills, id)
            If SkipCheck = False Then
                Dim f = GetFormRefFromID(bid)
                If TypeOf f Is POForm Then CType(f, POForm).CheckForCategories(False)
            End If
        End If
        Return bid
    End Function
    ''' <summary>
    ''' Opens supplier credit id, or a new credit when id is 0, and returns the form ID. A new
    ''' credit normally takes sup as its supplier and an empty reference. An existing credit runs
    ''' CheckForCategories(False) unless SkipCheck is True.
    ''' </summary>
    Public Function DoCredit(ByVal id As Integer, Optional jid As Integer = 0, Optional sid As Integer = 0,
                             Optional pid As Integer = 0, Optional sup As Integer = 0,
                             Optional SkipCheck As Boolean = False) As Integer
        Dim cid As Integer = 0
        Dim dt As DataTable = Nothing
        Dim supid As Integer = 0
        Dim crref As String = ""
        If id = 0 Then
            cid = DoForm(PickMode.PM_SupplierCredits, 0, {"LinkJobID", jid, "LinkServiceID", sid, "POType", "C"})
            supid = sup
            If ValidID(jid) And ValidID(sid) Then
                ' When both jid and sid are valid, the supplier and reference come from a bill
                ' (POType "B") with an item for the same job, service and part pid, and override
                ' sup. For example, a bill with PORef 1234 gives the new credit the reference
                ' CR1234.
                If MySQLQuickQuery("Select PORef, SupplierID from POs INNER JOIN POItems ON POs.POID = POItems.POID WHERE POType = 'B' AND JobID = " & jid &
                                       " AND ServiceID = " & sid & " AND PartID = " & pid, dt) Then
                    supid = dt.Rows(0).Item("SupplierID")
                    crref = "CR" & dt.Rows(0).Item("PORef")
                End If
                CleanupDT(dt)
            End If
            Dim f = GetFormRefFromID(cid)
            If TypeOf f Is POForm Then
                With CType(f, POForm)
                    .ChooseSupplier(supid)
                    .PORef.Text = crref
                End With
            End If
        Else
            cid = DoForm(PickMode.PM_SupplierCredits, id)
            If SkipCheck = False Then
                Dim f = GetFormRefFromID(cid)
                If TypeOf f Is POForm Then CType(f, POForm).CheckForCategories(False)
            End If
        End If
        Return cid
    End Function
    ''' <summary>
    ''' Unlike a new bill, a new purchase order always calls ChooseSupplier, even with supid 0, and
    ''' sets IsHidden from Hidden. An existing order always runs CheckForCategories(False), with no
    ''' option to skip it.
    ''' </summary>
    Public Function DoPurchaseOrder(ByVal id As Integer, Optional jid As Integer = 0, Optional sid As Integer = 0,
                                    Optional Hidden As Boolean = False, Optional supid As Integer = 0) As Integer
        If id = 0 Then
            Dim poid As Integer = DoForm(PickMode.PM_POs, 0, {"LinkJobID", jid, "LinkServiceID", sid, "POType", "P"})
            Dim f = GetFormRefFromID(poid)
            If TypeOf f Is POForm Then
                With CType(f, POForm)
                    .ChooseSupplier(supid)
                    .IsHidden.Checked = Hidden
                End With
            End If
            Return poid
        Else
            Dim poid As Integer = DoForm(PickMode.PM_POs, id)
            Dim f = GetFormRefFromID(poid)
            If TypeOf f Is POForm Then
                CType(f, POForm).CheckForCategories(False)
            End If
            Return poid
        End If
    End Function
    Public Sub DoJournalEntry(ByVal id As Integer)
        ' The journal entry opens only with Entries access; otherwise nothing happens.
        If CheckAccess(eForm.Entries) Then
            DoForm(PickMode.PM_Entries, id)
        End If
    End Sub
    ''' <summary>
    ''' Do a stock take. From the stock take you can print the form. Each time the form is run, a new StockTakeBatchID
    ''' should be generated. ONLY the parts who's stock counts will be MODIFIED by the system get printed on the stock
    ''' take list. Reason for this is that the accountant gets complains when the client's inventory value is reported
    ''' incorrectly. So only the stock counts declared as short or over stock get changed, so only these get entered on
    ''' the audit form.
    ''' 
    ''' Second thing that should happen is that the moment the form is delivered to the client, the changes should be 
    ''' made in the database.
    ''' </summary>
    Public Sub DoStockTake(ByVal STID As Integer)
        ' Opens only with StockTake access. STID is passed straight through to DoForm.
        If CheckAccess(eForm.StockTake) Then
            DoForm(PickMode.PM_StockTakes, STID)
        End If
    End Sub
    ''' <summary>
    ''' Simply presents the user with a list of stock-takes
    ''' </summary>
    Public Sub DoAudit(ByVal AID As Integer)
        DoForm(PickMode.PM_Audits, AID)
    End Sub
    ''' <summary>
    ''' Requires Entries access. The account, amount and media type arguments seed only a new
    ''' transfer (id 0) and are ignored for an existing one.
    ''' </summary>
    Public Sub DoTransfer(ByVal id As Integer, Optional FromAID As Integer = 0, Optional ToAID As Integer = 0, Optional PaymentAmount As Decimal = 0,
                          Optional MediaTypeID As Integer = 0)
        If CheckAccess(eForm.Entries) Then
            If id = 0 Then
                DoForm(PickMode.PM_Transfers, 0, {"FromAccountID", FromAID, "AccountID", ToAID, "PaymentAmount", PaymentAmount, "MediaTypeID", MediaTypeID})
            Else
                DoForm(PickMode.PM_Transfers, id)
            End If
        End If
    End Sub

    Public Sub DoDeposit(ByVal id As Integer)
        If CheckAccess(eForm.Deposit) Then
            If id = 0 Then
                ' A new deposit opens only if some payment into or out of the Acc_UF account has
                ' DepositID 0 and a MediaTypeID other than 8. The new form's account comes from
                ' DAccID(2).
                If Not MySQLCheckQuery("Select PaymentID from Payments WHERE " & _
                    "(Payments.AccountID = " & Acc_UF & " OR Payments.FromAccountID = " & Acc_UF & ")" & _
                    " AND DepositID = 0 AND MediaTypeID <> 8") Then
                    MyMsgBox("There are no undeposited funds to deposit.")
                    Exit Sub
                End If

                DoForm(PickMode.PM_Deposits, 0, {"AccountID", DAccID(2)})
            Else
                DoForm(PickMode.PM_Deposits, id)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the form ID, or 0 with nothing opened when Receipts access is missing. ClientID and
    ''' JobID seed only a new receipt.
    ''' </summary>
    Public Function DoReceipt(ByVal id As Integer, Optional ClientID As Integer = 0, Optional JobID As Integer = 0) As Integer
        If CheckAccess(eForm.Receipts) Then
            If id = 0 Then
                Return DoForm(PickMode.PM_Receipts, 0, {"ClientID", ClientID, "JobID", JobID})
            Else
                Return DoForm(PickMode.PM_Receipts, id)
            End If
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Same pattern as DoReceipt, with BillPayments access. The supplier and POID seed a new bill
    ''' payment.
    ''' </summary>
    Public Function DoBillPayment(ByVal id As Integer, Optional supid As Integer = 0, Optional POID As Integer = 0) As Integer
        If CheckAccess(eForm.BillPayments) Then
            If id = 0 Then
                Return DoForm(PickMode.PM_BillPayments, 0, {"SupplierID", supid, "POID", POID})
            Else
                Return DoForm(PickMode.PM_BillPayments, id)
            End If
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Has no access check, unlike receipts and bill payments. IsUpdate seeds only a new payroll
    ''' record.
    ''' </summary>
    Public Function DoPayroll(ByVal id As Integer, Optional IsUpdate As Integer = 0) As Integer
        If id = 0 Then
            Return DoForm(PickMode.PM_Payroll, 0, {"IsUpdate", IsUpdate})
        Else
            Return DoForm(PickMode.PM_Payroll, id)
        End If
    End Function
    Public Sub DoLabourAllocation(ByVal jid As Integer, Optional DependencyID As Integer = 0)
        ' Needs a valid job ID and at least one employee with IsTech set. JobID and DependencyID
        ' are set on the form before PrepMe runs and the form is shown.
        If Not ValidID(jid) Then MyMsgBox("Invalid ID passed to Labour Allocation") : Exit Sub
        If Not MySQLCheckQuery("Select EmployeeID from Employees WHERE IsTech = True") Then
            MyMsgBox("There are currently no Technicians in the database.")
            Exit Sub
        End If
        Dim Form As New LabourAllocationForm With {.JobID = jid, .DependencyID = DependencyID}
        Form.PrepMe()
        MyShowForm(Form)
    End Sub
    Public Enum jcFuncType
        NewCash = 0 ' a new job (id 0) of the JobType given
    End Enum
    Public Function DoJobCard(ByVal id As Integer, Optional ByVal JobType As String = "", Optional ByVal CID As Integer = 0, Optional ByVal VID As Integer = 0, Optional SkipCatCheck As Boolean = False) As Integer
        ' IMPORTANT: We do not want to use the no record found message here if there is no job loaded, as it can produce an infinite loop
        ' (ie - if the message box is trapped in a dialogue loop by a loop in a timer event calling doform with PM_jobs for the current job.
        ' note as well that a beep when there is no record found is set as the default in doform

        If doingJCF Then
            ' A nested call made while the first is still running gets 0 and opens nothing.
            DoJobCard = 0
        Else
            doingJCF = True
            Dim jobres As Integer = DoJobCard_(id, JobType, CID, VID, SkipCatCheck)
            doingJCF = False
            Return jobres
        End If

    End Function

    Public Sub ActivateJobCard(ByVal jid As Integer)
        If ValidID(jid) Then
            ' ToList takes a copy of the open job cards before the loop. Only the first card whose
            ' JobID box matches jid is activated.
            For Each jcf As JobCardForm In Application.OpenForms.OfType(Of JobCardForm)().ToList()
                If GetInteger(jcf.JobID.Text) = jid Then
                    jcf.Activate()
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Works out the client first: CID for a new job, otherwise the job's ClientID, or 0 if the
    ''' lookup fails. This lets a blocked client be refused before any form opens. Both the block
    ''' check and the category check are skipped while IntCheckInProgress is True.
    ''' </summary>
    Private Function DoJobCard_(ByVal id As Integer, Optional ByVal JobType As String = "", Optional ByVal CID As Integer = 0, Optional ByVal VID As Integer = 0, Optional SkipCatCheck As Boolean = False) As Integer
        Dim jobClientID As Integer
        Dim dt As DataTable = Nothing
        If id = 0 Then
            jobClientID = CID
        Else
            If MySQLQuickQuery("Select ClientID FROM Jobs WHERE JobID = " & id, dt) Then
                jobClientID = dt.Rows(0).Item("ClientID")
            End If
            CleanupDT(dt)
        End If

        If IntCheckInProgress = False Then
            If ClientBlocked(jobClientID) Then
                MyMsgBox("NOTE - This client has been blocked. No sales can be processed.")
                Return 0
            End If
        End If

        Dim jid As Integer = 0
        If id = 0 Then
            ' A new job is seeded with its type, client and vehicle. An existing job is opened by
            ' its ID.
            jid = DoForm(PickMode.PM_Jobs, 0, {"JobType", JobType, "ClientID", CID, "VehicleID", VID})
        Else
            jid = DoForm(PickMode.PM_Jobs, id)
        End If
        If IntCheckInProgress = False Then
            If SkipCatCheck = False Then
                ' CheckForCategories(True) runs only for a positive form ID that maps to a job
                ' card, and only when SkipCatCheck is False.
                If jid > 0 Then
                    Dim f = GetFormRefFromID(jid)
                    If TypeOf f Is JobCardForm Then CType(f, JobCardForm).CheckForCategories(True)
                End If
            End If
        End If
        Return jid
    End Function
    Public Function DoDeleteDeposit(ByVal id As Integer) As Boolean
        ' Always asks first; there is no quiet option.
        If YesNo("Are you sure you want to delete this deposit?", "Delete deposit?") = False Then Return False

        If Not MyBeginTransaction("DepositUndo") Then Return False
        ' TransactionDepositUndo does the work inside the transaction. On success only the account
        ' pick list is marked stale.
        If TransactionDepositUndo(id, True) Then
            MyCommit("DepositUndo")
            FormMessage(0, "Deposit Update", id)
            PickListIsOld(PickMode.PM_Accounts)
            Return True
        Else
            MyRollback("DepositUndo")
            Return False
        End If
    End Function
    ''' <summary>
    ''' True only for a valid payment ID whose Payments row has a DepositID above zero. The delete
    ''' routines below use it to add a note to their prompts.
    ''' </summary>
    Public Function PartOfDeposit(ByVal pid As Integer) As Boolean
        If Not ValidID(pid) Then Return False
        If MySQLCheckQuery("Select DepositID from Payments WHERE PaymentID = " & pid & " AND DepositID > 0") Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Function DoDeleteTransfer(ByVal id As Integer, Optional ByVal quiet As Boolean = False) As Boolean
        Dim msg As String = ""
        If PartOfDeposit(id) Then msg = "Note: This transfer is part of a deposit." & vbCrLf & vbCrLf
        ' With quiet set, the deposit note is built but never shown.
        If quiet = False Then
            If YesNo(msg & "Are you sure you want to delete this Transfer?", "Delete Transfer?") = False Then Return False
        End If
        If Not MyBeginTransaction("DeleteTransfer") Then Return False
        If TransactionTransferUndo(id, True) Then
            MyCommit("DeleteTransfer")
            FormMessage(0, "Transfer Update", id)
            PickListIsOld(PickMode.PM_Accounts)
            Return True
        Else
            MyRollback("DeleteTransfer")
            Return False
        End If
    End Function
    Public Function DoDeleteEntry(ByVal id As Integer) As Boolean
        If YesNo("Are you sure you want to delete this Entry?", "Delete Entry?") = False Then Return False
        If Not MyBeginTransaction("DeleteEntry") Then Return False
        ' Same pattern as the other deletes, with no quiet option; it always asks.
        If TransactionEntryUndo(id, True, False) Then
            MyCommit("DeleteEntry")
            FormMessage(0, "Entry Update", id)
            PickListIsOld(PickMode.PM_Accounts)
            Return True
        Else
            MyRollback("DeleteEntry")
            Return False
        End If
    End Function
    Public Function GetSurcharge(ByVal CTID As Integer) As Double
        ' Searches CardTypeData in order for the card type ID and returns the first match's
        ' DoubleValue, or 0 when there is none.
        For Each item In CardTypeData
            If item.ID = CTID Then Return item.DoubleValue
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Formats the card type name for appending to other text. With spacer, a type named "Credit"
    ''' gives " - Credit"; an unknown ID gives an empty string either way.
    ''' </summary>
    Public Function GetCCT(ByVal CCT As Integer, Optional ByVal spacer As Boolean = True) As String
        Dim c = GetSurchargeName(CCT)
        If c <> "" And spacer Then c = " - " & c
        Return c
    End Function

    Public Function GetSurchargeName(ByVal CTID As Integer) As String
        ' Same search as GetSurcharge, returning the StringValue, or an empty string when the ID
        ' is not found.
        For Each item In CardTypeData
            If item.ID = CTID Then Return item.StringValue
        Next
        Return ""
    End Function
    Public Sub LoadCardTypes(ByVal c As ComboBox)
        ' Clears the combo box and refills it with each named card type, keeping its ID in the
        ' item. Types with an empty name are left out.
        c.Items.Clear()
        For Each item In CardTypeData
            If item.StringValue <> "" Then c.Items.Add(New MyComboItem(item.StringValue, item.ID))
        Next
    End Sub
    ''' <summary>
    ''' irrespective of how much or little remains on a credit, the first thing we can do when deleting is to undo any allocations against the credit
    ''' </summary>
    Public Sub DoDeleteUC(ByVal id As Integer, Optional ByVal quiet As Boolean = False)
        If Not ValidID(id) Then Exit Sub
        If quiet = False Then
            If YesNo("Are you sure you want to delete this applied credit?", "Delete applied credit?") = False Then Exit Sub
        End If

        If Not MyBeginTransaction("DeleteUC") Then Exit Sub

        ' The payment row is deleted after the transaction begins, and then ReceiptAllocDeletion
        ' removes its allocations. If that returns False the transaction is rolled back. Unlike
        ' the other deletes, no pick list is marked stale.
        MySQLExecute("DELETE FROM Payments WHERE PaymentID = " & id.ToString)
        If ReceiptAllocDeletion(id) Then
            MyCommit("DeleteUC")
            FormMessage(0, "Receipt Update", id)
        Else
            MyRollback("DeleteUC")
        End If
    End Sub
    Public Sub DoDeleteReceipt(ByVal id As Integer, Optional ByVal quiet As Boolean = False)
        Dim msg As String = ""
        If PartOfDeposit(id) Then msg = "Note: This receipt is part of a deposit." & vbCrLf & vbCrLf
        If quiet = False Then
            If YesNo(msg & "Are you sure you want to delete this receipt?", "Delete Receipt?") = False Then Exit Sub
        End If

        If Not MyBeginTransaction("DeletePayment") Then Exit Sub
        ' quiet both skips the prompt and is passed on to TransactionReceiptUndo. Success marks
        ' both the account and the client pick lists stale.
        If TransactionReceiptUndo(id, True, quiet) Then
            MyCommit("DeletePayment")
            FormMessage(0, "Receipt Update", id)
            PickListIsOld(PickMode.PM_Accounts)
            PickListIsOld(PickMode.PM_Clients)
        Else
            MyRollback("DeletePayment")
        End If
    End Sub
    Public Sub DoDeletePayroll(ByVal id As Integer, Optional ByVal quiet As Boolean = False)
        ' When HaveModule6 is set, only payroll with STPStatus 0 or 1 may be deleted. A missing
        ' row leaves the status at -1, which falls to Case Else and blocks the delete.
        If HaveModule6 Then
            Dim STPStatus As Integer = -1
            Dim dt As DataTable = Nothing
            If MySQLQuickQuery("Select STPStatus FROM Payments WHERE PaymentID = " & id.ToString, dt) Then
                STPStatus = dt.Rows(0).Item("STPStatus")
            End If
            CleanupDT(dt)
            Select Case STPStatus
                Case 0, 1 'not sent, failed validation
                Case Else
                    MyMsgBox("This payroll transaction has already been sent to the ATO and cannot be deleted. It can be edited and resent if necessary.")
                    Exit Sub
            End Select
        End If

        Dim msg As String = ""
        If PartOfDeposit(id) Then msg = "Note: This payroll transaction is part of a deposit." & vbCrLf & vbCrLf
        If quiet = False Then
            If YesNo(msg & "Are you sure you want to delete this payroll transaction?", "Delete payroll?") = False Then Exit Sub
        End If
        If Not MyBeginTransaction("DeletePayroll") Then Exit Sub
        ' TransactionPayrollUndo runs inside the DeletePayroll transaction. On success only the
        ' account pick list is marked stale.
        If TransactionPayrollUndo(id, True) Then
            MyCommit("DeletePayroll")
            FormMessage(0, "Payroll Update", id)
            PickListIsOld(PickMode.PM_Accounts)
        Else
            MyRollback("DeletePayroll")
        End If
    End Sub
    ''' <summary>
    ''' this function assumes that the bill payment is not allocated to anything
    ''' </summary>
    Public Sub DoDeleteBillPayment(ByVal id As Integer, Optional ByVal quiet As Boolean = False)
        ' Same deposit note and prompt as the other deletes. quiet is also passed on to
        ' TransactionBillPaymentUndo.
        Dim msg As String = ""
        If PartOfDeposit(id) Then msg = "Note: This bill payment is part of a deposit." & vbCrLf & vbCrLf
        If quiet = False Then
            If YesNo(msg & "Are you sure you want to delete this bill payment?", "Delete bill payment?") = False Then Exit Sub
        End If
        If Not MyBeginTransaction("DeleteBillPayment") Then Exit Sub
        If TransactionBillPaymentUndo(id, True, quiet) Then
            MyCommit("DeleteBillPayment")
            FormMessage(0, "Bill Payment Update", id)
            PickListIsOld(PickMode.PM_Accounts)
        Else
            MyRollback("DeleteBillPayment")
        End If
    End Sub
    Public Function DoDeleteInvAdjust(ByVal transid As Integer, ByVal adjid As Integer) As Boolean
        ' The confirmation comes before the adjustment is looked up.
        If YesNo("Are you sure you want to delete this Inventory Adjustment?", "Delete Inventory Adjustment?") = False Then Return False
        Dim adjustmentID As Integer
        Dim dt As DataTable = Nothing
        ' A valid transid finds the adjustment through Adjustments.TransID1; otherwise adjid is
        ' used as given. If neither gives a valid ID, the user is told and nothing is deleted.
        If ValidID(transid) Then
            If MySQLQuickQuery("Select AdjustmentID FROM Adjustments WHERE TransID1 = " & transid, dt) Then
                adjustmentID = dt.Rows(0).Item("AdjustmentID")
            End If
        Else
            adjustmentID = adjid
        End If
        If Not ValidID(adjustmentID) Then
            MyMsgBox("Unable to find inventory adjustment record.")
            Return False
        End If

        If Not MyBeginTransaction("DeleteInvAdjust") Then Return False
        ' On success the parts pick list is marked stale instead of the account list, and the
        ' message carries the adjustment ID rather than transid.
        If TransactionInvAdjustUndo(adjustmentID) Then
            MyCommit("DeleteInvAdjust")
            FormMessage(0, "Inventory Adjustment", adjustmentID)
            PickListIsOld(PickMode.PM_Parts)
            Return True
        Else
            MyRollback("DeleteInvAdjust")
            Return False
        End If
    End Function
End Module
