' Handles the job card's grid edits, alternative-part selection, document output and navigation
' buttons. Numeric grid edits are checked in BeforeCommitEdit and then passed to JobChange by
' AfterCommitEdit, keyed by column header text. CheckForAltParts opens a SelectAltPartForm dialog
' and reads the user's choice back through SetAltPart/GetAltPart, which share TheAltPartID.
' Several button handlers use a Static Busy flag so that a second click during a running action is
' ignored.
Imports TenTec.Windows.iGridLib
Imports Automation.Glob

Partial Public Class JobCardForm
    Inherits MyBaseFormClass






    '----------------------------------------------Special case coding - overwriting base methods.--------------------------------------------------
    Public Sub GetCurrentOdo()
        Dim DT As DataTable = Nothing
        ' Readings are refreshed only for jobs with no closed date and a valid vehicle, so a
        ' closed job keeps the values it was closed with.
        If ClosedDate.Text = "" And ValidID(VehicleID.Text) Then
            If MySQLQuickQuery("Select Odometer,EngineHours from Vehicles where VehicleID = " & GetInteger(VehicleID.Text), DT, False) Then
                ' Only the first returned row is read.
                VehicleOdo.Text = DT.Rows(0).Item("Odometer").ToString()
                VehicleEH.Text = DT.Rows(0).Item("EngineHours").ToString()
            End If
            ' The table is cleaned up whether or not the query succeeded.
            CleanupDT(DT)

            RefreshVehicleSecondLine()
        End If
    End Sub

    Private Sub ItemCannotBeFPInc(R As Integer)
        NoCheck(JobGrid, R, "^FP")
    End Sub

    Private Sub ResetJobChangedStatus()
        ' Resets both change baselines together: a fresh snapshot of the field values and the
        ' newest record-change ID for this job.
        SaveOriginalValues()
        LastChangeIDForThisJob = GetLastRecordChangeID(PickMode.PM_Jobs, GetInteger(JobID.Text))
    End Sub

    Public Sub SetAltPart(pid As Integer)
        ' The alternative-part dialog writes its choice here, and CheckForAltParts reads it back
        ' after the dialog closes.
        TheAltPartID = pid
    End Sub
    Public Function GetAltPart() As Integer
        Return TheAltPartID
    End Function
    ''' <summary>
    ''' Returns PartID unchanged unless every condition holds: an Inventory part, a non-Credit job,
    ''' too little stock and a valid AltPartID. Example: Available 2 and Required 5 opens the
    ''' lookup, which offers only alternatives with at least 5 free.
    ''' </summary>
    Private Function CheckForAltParts(PartID As Integer, PartNumber As String, PartType As String, AltPartID As Integer, Available As Double, Required As Double) As Integer
        Dim DT As DataTable = Nothing
        Dim RealPartID As Integer
        Dim NewPartID As Integer
        ' Slots 1 to 6 match the six AltPartID columns and slot 0 is not used. If the first query
        ' fails, the slots stay 0.
        Dim AltPartList(7) As Integer
        RealPartID = PartID
        If PartType = "Inventory" And JobType.Text <> "Credit" And Available < Required And ValidID(AltPartID) Then
            If MySQLQuickQuery("Select AltPartID,AltPartID2,AltPartID3,AltPartID4,AltPartID5,AltPartID6 FROM Parts WHERE PartID = " & PartID, DT, False) Then
                AltPartList(1) = CInt(DT.Rows(0).Item("AltPartID"))
                AltPartList(2) = CInt(DT.Rows(0).Item("AltPartID2"))
                AltPartList(3) = CInt(DT.Rows(0).Item("AltPartID3"))
                AltPartList(4) = CInt(DT.Rows(0).Item("AltPartID4"))
                AltPartList(5) = CInt(DT.Rows(0).Item("AltPartID5"))
                AltPartList(6) = CInt(DT.Rows(0).Item("AltPartID6"))
            End If
            CleanupDT(DT)

            Dim SACF As SelectAltPartForm = Nothing
            Dim Popped As Boolean = False
            ' Free stock is Quantity minus Allocated, and it must cover the full required
            ' quantity, not just the shortfall.
            If MySQLQuickQuery("Select PartID,PartNumber,Part,Quantity - Allocated AS `Available`,Location from (Parts LEFT JOIN Locations ON Parts.LocationID = Locations.LocationID) WHERE PartType = 'Inventory' AND Quantity - Allocated >= " & Required & " AND (PartID = " & AltPartList(1) & " OR PartID = " & AltPartList(2) & " OR PartID = " & AltPartList(3) & " OR PartID = " & AltPartList(4) & " OR PartID = " & AltPartList(5) & " OR PartID = " & AltPartList(6) & ")", DT, False) Then
                For RowIndex As Integer = 0 To DT.Rows.Count - 1
                    Dim DR As DataRow = DT.Rows(RowIndex)
                    ' The dialog is built lazily on the first matching row, so no form is created
                    ' when no alternative qualifies.
                    If Popped = False Then
                        Popped = True
                        SACF = New SelectAltPartForm
                        SACF.SetupPartGrid()
                        SACF.DependencyID = FormID
                        SACF.BigLabel.Text = "The inventory item you have chosen: " & PartNumber & " is out of stock, however it has some alternative parts:"
                    End If
                    SACF.PartGrid.AddRow()
                    ' NR is the index of the row just added. Columns 0 to 4 hold ID, number, name,
                    ' available and location in that order.
                    Dim NR As Integer = SACF.PartGrid.Rows.Count - 1
                    SACF.PartGrid.CellValues(NR, 0) = DR.Item("PartID")
                    SACF.PartGrid.CellValues(NR, 1) = DR.Item("PartNumber")
                    SACF.PartGrid.CellValues(NR, 2) = DR.Item("Part")
                    SACF.PartGrid.CellValues(NR, 3) = DR.Item("Available")
                    SACF.PartGrid.CellValues(NR, 4) = DR.Item("Location")
                Next
            End If
            CleanupDT(DT)
            If Popped Then
                ' The wait state is released while the user picks from the modal dialog and
                ' restored afterwards.
                HoldWait(False)
                ' Clearing the shared ID first means a dialog that sets nothing yields 0, not a
                ' value left from an earlier lookup.
                SetAltPart(0)
                SACF.ShowDialog()
                NewPartID = GetAltPart()
                HoldWait(True)
            End If
            ' NewPartID stays at its default 0 when no dialog was shown.
            If ValidID(NewPartID) Then RealPartID = NewPartID

        End If
        Return RealPartID
    End Function

    Public Sub CheckDiscountStatus(G As iGrid, R As Integer)
        Dim FPIncDesc As String = CStr(JobGrid.CellValues(R, "Description"))
        Dim FPIncKey As String = CStr(JobGrid.CellValues(R, "_JobItemText"))
        Dim NewDesc As String = FixServiceDesc(FPIncDesc, FPIncKey)
        ' The cell is written only when the fixed description differs, which avoids needless cell
        ' updates.
        If JobGrid.CellValues(R, "Description") <> NewDesc Then JobGrid.CellValues(R, "Description") = NewDesc
    End Sub

    Private Sub CopyBut_Click(sender As Object, e As System.EventArgs) Handles CopyBut.Click
        ' Static keeps Busy across calls, so a click that arrives while DoJobCopy is still running
        ' exits at once.
        Static Busy As Boolean
        'No Save Check required
        If Busy Then Exit Sub
        Busy = True
        DoJobCopy(Me)
        Busy = False
    End Sub

    Private Sub JobGrid_BeforeCommitEdit(sender As Object, e As TenTec.Windows.iGridLib.iGBeforeCommitEditEventArgs) Handles JobGrid.BeforeCommitEdit
        ' Columns are identified by header text, so renaming a header changes which edits are
        ' checked.
        Dim Key As Object = JobGrid.Cols(e.ColIndex).Text
        If Key = "Quantity" OrElse Key = "Rate" OrElse Key = "Total (Ex.)" OrElse Key = "Tax amt" OrElse Key = "Total (Inc.)" Then
            If IsNumeric(e.NewValue) = False Then
                ' A non-numeric value keeps the editor open instead of committing it to the cell.
                e.Result = iGEditResult.KeepEditing
            End If
        ElseIf Key = "Tax code" Then
        End If
    End Sub

    Private Sub JobGrid_AfterCommitEdit(sender As Object, e As TenTec.Windows.iGridLib.iGAfterCommitEditEventArgs) Handles JobGrid.AfterCommitEdit
        Dim Key As String = JobGrid.Cols(e.ColIndex).Text
        Dim R As Integer = e.RowIndex
        Dim C As Integer = e.ColIndex

        ' Tax code is included here even though BeforeCommitEdit does not check it, so any value
        ' for it reaches JobChange.
        If Key = "Quantity" OrElse Key = "Rate" OrElse Key = "Total (Ex.)" OrElse Key = "Tax amt" OrElse Key = "Tax code" OrElse Key = "Total (Inc.)" Then
            JobChange(R, Key, JobGrid.CellValues(R, C))
        End If

    End Sub
    Private Sub JobGrid_CellClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellClickEventArgs) Handles JobGrid.CellClick
        ' The "..." column is matched by header text, while the FP column is matched by its "^FP"
        ' key.
        If JobGrid.Cols(e.ColIndex).Text = "..." Then GetJobItemText(e.RowIndex)
        If JobGrid.Cols(e.ColIndex).Key = "^FP" Then FPIncClick(e.RowIndex)
    End Sub

    Private Sub SP1But_Click(sender As Object, e As System.EventArgs) Handles SP1But.Click
        DoSpellCheck(WorkDone)
    End Sub

    Public Sub SpecialActivate()
        If ToBeClosed Then
            ToBeClosed = False
            MyMsgBox("NOTE - This job has been flagged for closure.", "Automation", False, "")
        End If
        ' The layout is compared before and after reloading, so the form is resized only when it
        ' actually changed.
        Dim OldLayout As String = JCLayout
        GetJCLayout() 'Might have been changed by coming back from performing other functions.
        If JCLayout <> OldLayout Then OnResize(EventArgs.Empty)
    End Sub

    Private Sub WorkBut_Click(sender As Object, e As System.EventArgs) Handles WorkBut.Click
        DoPicklist(PickMode.PM_WorkDone, True, "", FormID, 0, "", 0, False, False, False, Nothing)
    End Sub

    Public Sub MyAC_Invoice()
        ' Same re-entry guard as the copy button.
        Static Busy As Boolean
        If Busy Then Exit Sub
        Busy = True
        MyAC_Invoice_1()
        Busy = False
    End Sub
    Private Sub MyAC_Invoice_1()
        ' No document is produced unless the save succeeds.
        If DoSaveJob("MyAC") Then
            Dim DocType As String

            ' Estimate gives Estimate. For other jobs, a closed Credit job gives Credit Memo, any
            ' other closed job gives Invoice, and an open job gives Summary.
            If JobType.Text = "Estimate" Then
                DocType = "Estimate"
            Else
                If ClosedDate.Text <> "" Then
                    If JobType.Text = "Credit" Then
                        DocType = "Credit Memo"
                    Else
                        DocType = "Invoice"
                    End If
                Else
                    DocType = "Summary"
                End If
            End If
            DoMyACInvoice(GetInteger(JobID.Text), DocType, GetInteger(ClientID.Text), GetInteger(VehicleID.Text), False)
        End If
    End Sub


    Private Sub JobGrid_SelectionEndChange(sender As Object, e As TenTec.Windows.iGridLib.iGSelectionStartEndChangeEventArgs) Handles JobGrid.SelectionEndChange

    End Sub

    Public Sub AKF(amt As Decimal)
        ' Sends the amount through the same path as a manual Total (Inc.) edit, applied to row 0.
        JobChange(0, "Total (Inc.)", amt)
    End Sub

    Private Sub WorkDone_TextChanged(sender As Object, e As EventArgs) Handles WorkDone.TextChanged

    End Sub

    Private Sub SP2But_Click(sender As Object, e As EventArgs) Handles SP2But.Click
        DoSpellCheck(Faults)
    End Sub
    Private Sub VVBut1_Click(sender As Object, e As System.EventArgs) Handles VVBut1.Click
        ' VVMode must be set before DoVV so that it knows which text box is the target, WorkDone
        ' here and Faults below.
        VVMode = "WorkDone"
        DoVV(FormID)
    End Sub

    Private Sub VVBut2_Click(sender As Object, e As System.EventArgs) Handles VVBut2.Click
        VVMode = "Faults"
        DoVV(FormID)
    End Sub
    Private Sub NavBut_Click(sender As Object, e As System.EventArgs) Handles NavBut.Click
        Static Busy As Boolean
        If Busy Then Exit Sub
        Busy = True
        NavButClick()
        Busy = False
    End Sub
    Private Sub NavButClick()
        ' LaunchMode is reset to 0 on every click before it is passed to DoNav by ContinueNav or
        ' ContinuePRO.
        LaunchMode = 0
        ' With one option enabled it runs directly. With both enabled, a menu is shown above the
        ' button through the negative height offset. With neither enabled, nothing happens.
        If NavEnable And Not (PROEnable) Then
            ContinueNav()
        ElseIf PROEnable And Not (NavEnable) Then
            ContinuePRO()
        ElseIf NavEnable And PROEnable Then
            NavMenu.Show(NavBut, New Point(0, -NavMenu.Height))
        End If
    End Sub

    Public Sub ContinueNav()
        ' The nav type is set before DoNav is called, and ContinuePRO follows the same order with
        ' "PROLink".
        SetNavType("Navigator")
        DoNav(LaunchMode)
    End Sub

    Public Sub ContinuePRO()
        SetNavType("PROLink")
        DoNav(LaunchMode)
    End Sub
End Class
