' Keeps the job card's line grid, its totals and its note and flag indicators in step. JobChange
' recalculates one grid row after a single cell edit and writes the figures back to both the
' underscore columns and the visible columns. It then calls JobFigures, which sums all rows into
' the summary grid and the total text boxes and applies 5-cent rounding. SaveJobItem turns one
' grid row into a new JobItems record and appends its SQL to a batch string shared across calls.
' The other routines set button icons, menu checks and row flags, and several of them treat a job
' with a closed date as fixed.
Imports TenTec.Windows.iGridLib
Imports Automation.Glob

Partial Public Class JobCardForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' Builds a new JobItems record from grid row R by copying grid cells by column index, so the
    ''' grid's column order must match the table's column order. RS.Update and AddToBatchSQL are
    ''' both given ApplySQL, which carries the batch from call to call, and the result is always
    ''' True.
    ''' </summary>
    Private Function SaveJobItem(ByVal jid As Integer, ByVal R As Integer, ByVal JGR As Integer, ByRef ApplySQL As String) As Boolean
        ' note that some sections of JobSave, plus routines like ApplyJC_Update and ApplyDR_EODUpdate rely on the data for this
        ' being equal to that of the grid

        Dim RS As New MyRSClass
        RS.DoQuery("JobItems", "", "", False, True, False)
        RS.AddNew()

        Dim cn, y As Integer
        For i As Integer = 0 To RS.DT.Columns.Count - 1
            Debug.Print("3a: field " & i)

            Dim Fieldname As String = RS.DT.Columns(i).ColumnName
            Debug.Print("3b: field " & i & " - " & Fieldname)

            Select Case LCase(Fieldname)

                ' The key is left unset on the new record.
                Case LCase("JobItemID")
                Case LCase("JobID") : RS(Fieldname) = jid
                ' Main is True only for the first grid row.
                Case LCase("Main") : RS(Fieldname) = R = 0
                ' Transaction links start at 0 for every saved item.
                Case LCase("TransID1"), LCase("TransID2"), LCase("TransID3"), LCase("TransID4") : RS(Fieldname) = 0
                Case Else
                    ' The grid is read by column index i, not by field name.
                    Dim GridVal As Object = JobGrid.CellValues(R, i)
                    Dim NewVal As Object = Nothing
                    Select Case RS.DT.Columns(i).DataType.Name
                        Case "String" : NewVal = GridVal.ToString
                        Case "Int32", "Int64", "UInt32", "UInt64" : NewVal = GetInteger(GridVal)
                        ' Small integer columns hold flags, so the grid value is read as a
                        ' boolean.
                        Case "Int16", "UInt16" : NewVal = GetBoolean(GridVal)
                        Case "Decimal" : NewVal = GetCurrency(GridVal)
                        Case "Double" : NewVal = GetDouble(GridVal)
                        Case Else : NewVal = GridVal
                    End Select
                    RS(Fieldname) = NewVal

            End Select
        Next

        cn = JobGrid.CellValues(R, "_ServiceID")
        y = JobGrid.CellValues(R, "_PartID")

        ' A row with a service but no part is the service header line.
        If ValidID(cn) And Not ValidID(y) Then

            ' the dynamic DR amount shown on the job card is just the amount of the first line of a service.
            ' if multiple lines of the service are marked FP Inc then the amount for the service is the sum of those lines (e.g. T2166)
            ' so need to work out what this is when saving the service

            RS("ServiceAmt") = RS("TotalEx")
            RS("ServiceTax") = RS("TaxAmt")
            ' Example: a header with TotalEx 100, followed by an FP Inc part of the same service
            ' at 30, gives ServiceAmt 70. The scan stops at the first row of another service, so a
            ' service's rows must be contiguous in the grid.
            If GetBoolean(RS("FPInc")) Then
                For ii As Integer = R + 1 To JobGrid.Rows.Count - 1
                    If CInt(JobGrid.CellValues(ii, "_ServiceID")) <> cn Then Exit For
                    If JobGrid.CellValues(ii, "_FPInc") Then
                        RS("ServiceAmt") -= GetCurrency(JobGrid.CellValues(ii, "_TotalEx"))
                        RS("ServiceTax") -= GetCurrency(JobGrid.CellValues(ii, "_TaxAmt"))
                    End If
                Next
            End If

            ' The dynamic service's inclusive total is pushed to the DRs row only for a job that
            ' already has a valid ID.
            If cn = DynamicServiceID And ValidID(jid) Then
                AddToBatchSQL("UPDATE DRs SET DRAmount = " & RS("TotalInc") & " WHERE JobID = " & jid, ApplySQL, False, False)
            End If
        End If

        RS.Update(False, ApplySQL)

        If ValidID(y) Then
            ' Saving a part on a job makes a hidden part visible again.
            AddToBatchSQL("UPDATE Parts SET Hidden = False WHERE Hidden = True AND PartID = " & y, ApplySQL, False, False)
        End If

        CleanupMyRS(RS)

        Return True

    End Function

    ''' <summary>
    ''' Picks the service the user is working in. If the grid holds exactly one run of a single
    ''' service ID, that ID is used; otherwise it is the current row's service, or 0 when there is
    ''' no current row. Runs are counted where the ID changes, and rows without a valid service ID
    ''' are ignored, so IDs 5,5,0,5 count as one run while 5,7,5 count as three.
    ''' </summary>
    Public Sub SetCurrentService()
        CurrentSID = 0

        Dim prevID As Integer = 0
        Dim sCount As Integer = 0
        For n As Integer = 0 To JobGrid.Rows.Count - 1
            Dim cSID As Integer = GetInteger(JobGrid.CellValues(n, "_ServiceID"))
            If ValidID(cSID) AndAlso prevID <> cSID Then
                prevID = cSID
                sCount += 1
            End If
        Next

        If ValidID(prevID) And sCount = 1 Then
            CurrentSID = prevID
        Else
            If JobGrid.CurRow IsNot Nothing Then CurrentSID = GetInteger(JobGrid.CellValues(JobGrid.CurRow.Index, "_ServiceID"))
        End If
    End Sub

    Public Sub JobChange(ByVal R As Integer, ByVal colname As String, ByVal newval As Object)
        ' the equivalent routine for job notes is ProcessPart as this combines job items and job notes

        ' this routine is used to calculate the job change data (i.e. the lines that make up the job) based on the column that was most recently updated and its new value
        ' there are similar rules for the service grid (ProcessService)

        ' However because the user can only update one field at a time we need to look at what input they did when deciding which parts of the line to calculate
        ' mainly if the "Total (Inc.)" cell is updated (inclusive), then we keep that value constant and calculate the prices before tax 
        ' however if any other cell is updated (including the FP Inc value), we keep the prices constant before tax, but change the inclusive fields
        ' but if they update the FP Inc they unfortunately leave the cell unselected so we can't tell which of the other cells were the ones they updated


        Dim Qty As Double = GetDouble(JobGrid.CellValues(R, "_Qty"))
        ' The whole row is read into locals first and the edit is applied to them, so a single
        ' write-back block updates the grid afterwards.
        Dim UnitPrice As Decimal = GetCurrency(JobGrid.CellValues(R, "_UnitPrice"))

        Dim TotalEx As Decimal = GetCurrency(JobGrid.CellValues(R, "_TotalEx"))
        Dim tc As Integer = GetInteger(JobGrid.CellValues(R, "_TaxCodeID"))
        Dim tr As Double = GetDouble(JobGrid.CellValues(R, "_TaxRate"))
        Dim taxAmt As Decimal = GetCurrency(JobGrid.CellValues(R, "_TaxAmt"))
        Dim TotalInc As Decimal = GetCurrency(JobGrid.CellValues(R, "_TotalInc"))

        Dim FPInc As Boolean = GetBoolean(JobGrid.CellValues(R, "_FPInc"))
        Dim Ser, Y, nServ As Integer
        Dim Disc, Loyalty, Dynamic, CantBeFP As Boolean

        Ser = JobGrid.CellValues(R, "_ServiceID")
        Y = JobGrid.CellValues(R, "_PartID")

        ' Discount and loyalty parts can never be FP Inc. Any other part can be FP Inc only while
        ' its service header row (part ID 0) is FP Inc.
        If ValidID(Y) Then
            If Y = DiscountPartID Then
                Disc = True
                CantBeFP = True
            ElseIf Y = LoyaltyPartID Then
                Loyalty = True
                CantBeFP = True
            Else
                nServ = FindSidPid(Ser, 0)
                If nServ = -1 OrElse Not CBool(JobGrid.CellValues(nServ, "_FPInc")) Then CantBeFP = True
            End If
        End If
        If ValidID(Ser) And Not ValidID(Y) Then
            If Ser = DiscountServiceID Then
                Disc = True
                CantBeFP = True
            End If
            If Ser = DynamicServiceID Then
                Dynamic = True
                CantBeFP = True
            End If
        End If
        ' A stored FP Inc flag is cleared here, so the row is corrected whichever column was
        ' edited.
        If CantBeFP Then FPInc = False

        Select Case colname
            ' Example: Qty 2, Rate 10 and tax rate 0.15 give TotalEx 20, tax 3 and TotalInc 23.
            Case "Quantity"
                Qty = DoubleTruncate(GetDouble(newval))
                TotalEx = MyRound(Qty * UnitPrice)
                taxAmt = MyRound(TotalEx * tr)
                TotalInc = TotalEx + taxAmt

            Case "Rate"
                UnitPrice = GetCurrency(newval)
                TotalEx = MyRound(Qty * UnitPrice)
                taxAmt = MyRound(TotalEx * tr)
                TotalInc = TotalEx + taxAmt

            Case "Total (Ex.)"
                TotalEx = MyRound(GetCurrency(newval))
                taxAmt = MyRound(TotalEx * tr)
                TotalInc = TotalEx + taxAmt
                ' Service and QBP rows keep the rate and derive the quantity. Other rows keep the
                ' quantity and derive the rate, which is left alone when the quantity is 0.
                If JobGrid.CellValues(R, "Type") = "Service" Or GetBoolean(JobGrid.CellValues(R, "_QBP")) Then
                    If UnitPrice = 0 Then
                        Qty = 1 ' hmph !!
                    Else
                        Qty = DoubleTruncate(TotalEx / UnitPrice)
                    End If
                ElseIf Qty <> 0 Then
                    UnitPrice = MyRound(TotalEx / Qty)
                End If

            Case "Tax code"
                Dim TCI As TaxCodeInfoClass
                ' An unmatched code leaves the old tax code ID and rate in place.
                For Each TCI In TaxCodeInfo
                    If TCI.TaxCode = newval Then
                        tc = TCI.TaxCodeID
                        tr = TCI.Rate
                        Exit For
                    End If
                Next
                JobGrid.CellValues(R, "_TaxCodeID") = tc
                JobGrid.CellValues(R, "_TaxRate") = tr
                taxAmt = MyRound(TotalEx * tr)
                TotalInc = TotalEx + taxAmt
                JobGrid.CellValues(R, "Tax code") = newval

            ' Only the inclusive total follows a typed tax amount; TotalEx is kept as it was.
            Case "Tax amt"
                taxAmt = MyRound(GetCurrency(newval))
                TotalInc = TotalEx + taxAmt

            Case "Total (Inc.)"
                TotalInc = MyRound(GetCurrency(newval))
                ' Backs the tax out of the inclusive amount: 23 at rate 0.15 gives 23 - 23/1.15 =
                ' 3 tax and TotalEx 20.
                taxAmt = MyRound(TotalInc - TotalInc / (tr + 1))
                TotalEx = TotalInc - taxAmt
                If JobGrid.CellValues(R, "Type") = "Service" Or GetBoolean(JobGrid.CellValues(R, "_QBP")) Then
                    ' With no rate, or no quantity, the derived field cannot be computed, so only
                    ' the totals change.
                    If UnitPrice = 0 Then
                        Exit Select
                    Else
                        Qty = DoubleTruncate(TotalEx / UnitPrice)
                    End If
                ElseIf Qty = 0 Then
                    Exit Select
                Else
                    UnitPrice = MyRound(TotalEx / Qty)
                End If

            Case "^FP"
                FPInc = GetBoolean(newval)
                If CantBeFP Then FPInc = False

        End Select

        ' Discount and loyalty figures are forced negative whichever sign was entered.
        If Disc Or Loyalty Then
            If UnitPrice > 0 Then UnitPrice = -UnitPrice
            If TotalEx > 0 Then TotalEx = -TotalEx
            If taxAmt > 0 Then taxAmt = -taxAmt
            If TotalInc > 0 Then TotalInc = -TotalInc
        End If

        JobGrid.CellValues(R, "_Qty") = Qty
        JobGrid.CellValues(R, "_UnitPrice") = UnitPrice
        JobGrid.CellValues(R, "_TotalEx") = TotalEx
        JobGrid.CellValues(R, "_TaxRate") = tr
        JobGrid.CellValues(R, "_TaxAmt") = taxAmt
        JobGrid.CellValues(R, "_TotalInc") = TotalInc
        JobGrid.CellValues(R, "_FPInc") = FPInc

        JobGrid.CellValues(R, "Quantity") = Qty

        JobGrid.CellValues(R, "Rate") = UnitPrice

        ' These rows display zero quantity and rate, while the underscore columns keep the
        ' computed values.
        If Disc Or Loyalty Or Dynamic Then
            JobGrid.CellValues(R, "Quantity") = 0
            JobGrid.CellValues(R, "Rate") = 0
        End If

        JobGrid.CellValues(R, "Total (Ex.)") = TotalEx
        JobGrid.CellValues(R, "Tax Amt") = taxAmt
        JobGrid.CellValues(R, "Total (Inc.)") = TotalInc

        If CantBeFP Then
            ItemCannotBeFPInc(R)
        Else
            SetCheck(JobGrid, R, "^FP", FPInc)
        End If

        CheckPartStatus(R, False, 0)
        If JobGrid.CellValues(R, "_UseLoyalty") Then
            UpdateLoyaltyRedemption(Ser)
        End If

        ' Totals are refreshed after every row change so the summary stays in step with the grid.
        JobFigures()

        HaveGridChanges = True

    End Sub

    Public Sub JobFigures()
        ' this sets the totals (ex, inc and tax) in the summary grid


        Dim Y, Ser As Integer
        Dim HF As Boolean

        Dim Amt As Decimal
        Dim TE, TT, TI, R As Decimal
        Dim PartsTotal, LabourTotal As Decimal

        JobCurrentPartsTotal = 0
        JobCurrentLabourTotal = 0

        ' A closed job shows its stored totals and nothing is recomputed; the rounding is also
        ' taken from the stored Rounding text.
        Dim OverRide As Boolean = ClosedDate.Text <> ""

        If OverRide Then

            SummaryGrid.CellValues(0, 1) = GetCurrency(JobTotalEx.Text)
            SummaryGrid.CellValues(1, 1) = GetCurrency(JobTaxAmt.Text)
            SummaryGrid.CellValues(2, 1) = GetCurrency(Rounding.Text)
            SummaryGrid.CellValues(3, 1) = GetCurrency(JobTotalInc.Text)
            Exit Sub

        Else

            For n As Integer = 0 To JobGrid.Rows.Count - 1
                Ser = GetInteger(JobGrid.CellValues(n, "_ServiceID"))
                Y = GetInteger(JobGrid.CellValues(n, "_PartID"))
                HF = GetBoolean(JobGrid.CellValues(n, "_FPInc"))

                ' An FP Inc part is skipped, because its amount is treated as part of its service
                ' line.
                If ValidID(Y) And HF Then Continue For

                Amt = GetCurrency(JobGrid.CellValues(n, "_TotalInc"))

                TE += GetCurrency(JobGrid.CellValues(n, "_TotalEx"))
                TT += GetCurrency(JobGrid.CellValues(n, "_TaxAmt"))
                TI += Amt

                ' Discount service lines count in the job totals but in neither the parts total
                ' nor the labour total.
                If Ser <> DiscountServiceID Then
                    If ValidID(Y) Then
                        PartsTotal += Amt
                    Else
                        LabourTotal += Amt
                    End If
                End If
            Next

            SummaryGrid.CellValues(0, 1) = TE
            SummaryGrid.CellValues(1, 1) = TT
            SummaryGrid.CellValues(3, 1) = TI

            JobTotalEx.Text = FormatCurrency(TE)
            JobTaxAmt.Text = FormatCurrency(TT)
            JobTotalInc.Text = FormatCurrency(TI)

            JobCurrentPartsTotal = PartsTotal
            JobCurrentLabourTotal = LabourTotal

        End If

        If UseRounding And JobRounding.Checked Then

            ' Rounds the inclusive total to the nearest 5 cents using its cent remainder. For
            ' example, 23.43 gives remainder 3 and +0.02, making 23.45, and 23.41 gives remainder
            ' 1 and -0.01, making 23.40. A negative total gives a negative remainder, which
            ' matches no case, so R stays 0.
            Select Case GetCurrency(JobTotalInc.Text) * 100 Mod 5
                Case 0
                    R = 0
                Case 1
                    R = -0.01D
                Case 2
                    R = -0.02D
                Case 3
                    R = 0.02D
                Case 4
                    R = 0.01D
            End Select

            SummaryGrid.CellValues(2, 1) = R
        Else

            R = 0
            SummaryGrid.CellValues(2, 1) = R
        End If

        Rounding.Text = FormatCurrency(R)

        ' The rounding is added only to the inclusive total; TE and TT are not adjusted.
        If R <> 0 Then

            JobTotalInc.Text = FormatCurrency(GetCurrency(JobTotalInc.Text) + R)
            SummaryGrid.CellValues(3, 1) = GetCurrency(JobTotalInc.Text)

        End If

    End Sub

    Private Sub InitJob()
        ' Clears all job lines.
        JobGrid.Rows.Count = 0
    End Sub

    ''' <summary>
    ''' Blocks re-entry while this routine changes the checkbox.
    ''' </summary>
    Dim CheckingJobRounding As Boolean
    Private Sub CheckJobRounding()
        If CheckingJobRounding Then Return
        CheckingJobRounding = True

        ' A closed job keeps the rounding it was saved with, and the checkbox is locked.
        If ClosedDate.Text <> "" Then
            If GetCurrency(Rounding.Text) <> 0 Then
                JobRounding.Checked = True
            ElseIf Not UseRounding Then ' T5410 content
                JobRounding.Checked = False
            End If
            JobRounding.Enabled = False
        Else
            JobRounding.Enabled = UseRounding
            ' A new job, which has no valid ID yet, starts with rounding on when the feature is
            ' enabled.
            If Not ValidID(JobID.Text) And UseRounding Then
                JobRounding.Checked = True
            End If
            If Not UseRounding Then JobRounding.Checked = False ' T5410 content
        End If

        CheckingJobRounding = False
    End Sub

    Private Sub CheckVehicleNotes()

        If VehicleHasComments(GetInteger(VehicleID.Text)) Then
            VehicleBut.Image = My.Resources.ImageResource.vehicle_note
        Else
            VehicleBut.Image = My.Resources.ImageResource.vehicle
        End If

    End Sub

    Private Sub CheckClientNotes()

        Dim HasNotes As Boolean = False

        If ValidID(ClientID.Text) Then
            ' Only a non-empty Comments value counts as client notes.
            If MySQLCheckQuery("Select Comments from Clients WHERE ClientID = " & GetInteger(ClientID.Text) & " AND Comments <> ''", False) Then
                HasNotes = True
            End If
        End If

        If HasNotes Then
            ClientBut.Image = My.Resources.ImageResource.client_note
        Else
            ClientBut.Image = My.Resources.ImageResource.client
        End If

    End Sub

    Public Sub CheckJobPics()
        ' Starts the form timer with an argument of 1000 instead of checking pictures directly.
        BeginFormTimer(1000)
    End Sub

    Private Sub CheckJobNotes()
        ' we have two sources of notes - the job comments field and the new comments table

        Dim HasNotes As Boolean = False

        ' Both menu checks are reset first, so a job without notes shows neither.
        DirectCast(NotesMenu.Items(0), ToolStripMenuItem).Checked = False
        DirectCast(NotesMenu.Items(1), ToolStripMenuItem).Checked = False

        If ValidID(JobID.Text) Then
            If MySQLCheckQuery("SELECT True FROM Jobs WHERE JobID = " & GetInteger(JobID.Text) & " AND Comments <> ''", False) Then
                HasNotes = True
                DirectCast(NotesMenu.Items(0), ToolStripMenuItem).Checked = True
            End If

            ' Menu item 0 reflects the job's own Comments field and item 1 the Comments table;
            ' either one sets the note icon.
            If MySQLCheckQuery("SELECT True FROM Comments WHERE LinkType = 'Job' AND LinkID = " & GetInteger(JobID.Text) & " LIMIT 1", False) Then
                HasNotes = True
                DirectCast(NotesMenu.Items(1), ToolStripMenuItem).Checked = True
            End If

        End If

        If HasNotes Then
            NoteBut.Image = My.Resources.ImageResource.note_note
        Else
            NoteBut.Image = My.Resources.ImageResource.note
        End If

    End Sub

    ''' <summary>
    ''' Flags the service header row, found with part ID 0. The call is ignored on closed jobs or
    ''' when the service has no header row.
    ''' </summary>
    Public Sub HideHours(ByVal sid As Integer, ByVal HH As Boolean)

        If ClosedDate.Text = "" Then
            Dim n As Integer = FindSidPid(sid, 0)
            If n <> -1 Then JobGrid.CellValues(n, "_HideHours") = HH
        End If

    End Sub

    Public Sub UseLoyalty(ByVal sid As Integer, ByVal UL As Boolean)

        If ClosedDate.Text = "" Then
            Dim n As Integer = FindSidPid(sid, 0)
            If n = -1 Then Return

            JobGrid.CellValues(n, "_UseLoyalty") = UL
            ' Turning loyalty off removes the service's loyalty part row and refreshes the totals;
            ' turning it on adds the redemption.
            If UL = False Then

                n = FindSidPid(sid, LoyaltyPartID)
                If n <> -1 Then

                    RemoveJobItem(n)
                    JobFigures()
                End If

            Else
                AddLoyaltyRedemption(sid)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Clears the faults box, then loads earlier faults for a valid vehicle only when SBS_Active is
    ''' off or AlwaysCheck is set.
    ''' </summary>
    Private Sub CheckForPreviousFaults(Optional ByVal AlwaysCheck As Boolean = False)

        Dim Vid As Integer
        Dim Faults As String

        Vid = GetInteger(VehicleID.Text)
        Me.Faults.Text = ""

        If ValidID(Vid) AndAlso (Not SBS_Active Or AlwaysCheck) Then
            ' The first fetch, with False, is used only to test for content and to ask
            ' WantPreviousFaults. The second fetch, with True, is the text loaded as RTF.
            Faults = Trim(GetPreviousFaults(Vid, False))
            If Faults = "" Then Exit Sub
            If Not WantPreviousFaults(Faults) Then Exit Sub

            Faults = GetPreviousFaults(Vid, True)
            Me.Faults.Rtf = Faults

        End If

    End Sub


End Class
