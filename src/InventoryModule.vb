Module InventoryModule

    ''' <summary>
    ''' Moves stock and value in or out of Parts for one line and stores the line value. Returns
    ''' that value.
    ''' </summary>
    Public Function DoInventory(IRS As DataRow,
                                PRS As DataRow,
                                PuttingBack As Boolean,
                                IsBill As Boolean,
                                Undo As Boolean, 'true if we are undoing the bill. False if we are restoring it back
                                Optional tdate As Integer = 0,
                                Optional tid As Integer = 0,
                                Optional ByRef ApplySQL As String = "n/a",
                                Optional IgnoreJobID As Integer = 0) As Decimal

        Dim SQL As String
        Dim OldQty As Double
        Dim TV As Decimal
        Dim PartValue As Decimal
        Dim TotalValue As Decimal

        Dim NewQty As Decimal
        Dim ValueOfNewQty As Decimal
        Dim OldQ As Double
        Dim SQ As Double
        Dim QtyNeeded As Double

        Dim Taking As Boolean
        Dim DoingReturn As Boolean
        Dim DoingBill As Boolean

        Taking = Not (PuttingBack)
        DoingReturn = Not (Undo)
        ' DoingBill is True when this is not a bill (a job item). DoingReturn is True when not
        ' undoing.
        DoingBill = Not (IsBill) 'Set DoingBill to 0 if we are working on a return from a JobItem

        ' Values are kept ex tax. Tax is removed only when the cost includes tax and a rate is
        ' present.
        PartValue = CDec(PRS("Cost"))
        If PRS("TaxIncluded") And Not (IsDBNull(PRS("Rate"))) Then
            Dim TaxAmt As Decimal = CalcTaxAmt(PartValue, CDbl(PRS("Rate")))
            PartValue = PartValue - TaxAmt
        End If

        ' Catalog and Other parts never change Parts quantities. For a bill the function returns
        ' 0.
        If PRS("PartType") = "Catalog" Or PRS("PartType") = "Other" Then
            ' A Catalog or Other part... not really inventory
            If DoingBill Then
                If DoingReturn Then
                    TV = MyRound(PartValue * IRS("Qty"))
                Else
                    TV = 0
                End If
                SQL = "UPDATE JobItems SET TV = " & TV & " WHERE JobItemID = " & IRS("JobItemID")
                ' "n/a" means run now. Otherwise the statement is appended to the caller's batch.
                ' PRS values are those passed in and don't reflect statements queued earlier in
                ' the batch.
                If ApplySQL <> "n/a" Then
                    AddToBatchSQL(SQL, ApplySQL)
                Else
                    MySQLExecute(SQL)
                End If
            End If
            Return TV
        End If

        If Taking Then
            If IsBill Then
                'make TV equal to the bill total value
                TV = IRS("TotalEx") 'TV may have been reduced by allocation. 
                OldQty = IRS("Qty")
                SQL = "UPDATE POItems SET TV = " & TV & " WHERE POItemID = " & IRS("POItemID")
                If ApplySQL <> "n/a" Then
                    AddToBatchSQL(SQL, ApplySQL)
                Else
                    MySQLExecute(SQL)
                End If
            ElseIf Undo Then
                TV = IRS("TV")
                OldQty = IRS("Qty")
            Else
                ' Taking at least all the stock. Any positive stock is taken at its TotalValue and
                ' the shortfall at cost. For example, Quantity 2, TotalValue 18, Qty 5, cost 10
                ' gives 18 + 30 = 48, leaving Quantity -3.
                If (IRS("Qty") >= PRS("Quantity")) Then
                    'Using all the stock, so take TV at cost price (allows resyncing in case cost has been incorrect in system)
                    If PRS("Quantity") > 0 Then
                        OldQ = PRS("Quantity")
                        TV = PRS("TotalValue")
                    Else
                        OldQ = 0
                        TV = 0
                    End If
                    OldQty = IRS("Qty")
                    SQ = OldQty - OldQ
                    TV = TV + MyRound(PartValue * SQ)
                Else
                    OldQty = IRS("Qty")
                    ' Reached only when Qty is below a zero or negative stock quantity.
                    If PRS("Quantity") <= 0 Then
                        TV = 0 'never negative!
                    Else
                        ' Average value of the stock. For example, TotalValue 100, Quantity 10,
                        ' Qty 3 gives 30.
                        TV = MyRound(PRS("TotalValue") * IRS("Qty") / PRS("Quantity")) 'work out value in this amount
                    End If
                End If
                SQL = "UPDATE JobItems SET TV = " & TV & " WHERE JobItemID = " & IRS("JobItemID")
                If ApplySQL <> "n/a" Then
                    AddToBatchSQL(SQL, ApplySQL)
                Else
                    MySQLExecute(SQL)
                End If
            End If
            SQL = "UPDATE Parts SET Quantity = Quantity - " & OldQty & ", TotalValue = TotalValue - " & TV & " WHERE PartID = " & PRS("PartID")
            If ApplySQL <> "n/a" Then
                AddToBatchSQL(SQL, ApplySQL)
            Else
                MySQLExecute(SQL)
            End If
        Else 'putting back
            OldQty = CDbl(IRS("Qty"))
            TV = CDec(IRS("TV"))
            TotalValue = TV
            If IsBill Then
                TV = IRS("TotalEx")
                TotalValue = TV
                SQL = "UPDATE POItems SET TV = " & TV & " WHERE POItemID = " & IRS("POItemID")
                If ApplySQL <> "n/a" Then
                    AddToBatchSQL(SQL, ApplySQL)
                Else
                    MySQLExecute(SQL)
                End If
            ElseIf DoingReturn Then
                ' Returns are valued at current ex-tax cost, not at the value saved when the part
                ' was taken.
                TV = MyRound(PartValue * IRS("Qty")) 'ignore the saved TV
                TotalValue = TV
                SQL = "UPDATE JobItems SET TV = " & TV & " WHERE JobItemID = " & IRS("JobItemID")
                If ApplySQL <> "n/a" Then
                    AddToBatchSQL(SQL, ApplySQL)
                Else
                    MySQLExecute(SQL)
                End If
            End If
            ' Putting back into negative stock that this return lifts to zero or above. For
            ' example, Quantity -3, OldQty 5, TV 50 gives QtyNeeded 3, NewQty 30, then 2 units
            ' worth 20 go back as normal stock.
            If (PRS("Quantity") < 0) And ((PRS("Quantity") + OldQty >= 0)) Then
                'Going back to something that has +ve stock in time, but tags is negative stock in -ve stock now
                'So, we need to add in some stock value at a later date to take us up to zero stock
                QtyNeeded = Math.Abs(PRS("Quantity")) 'to become +ve
                If QtyNeeded = OldQty Then
                    ' NewQty holds a value, not a quantity. Using the whole TV when all of it is
                    ' needed avoids a rounding remainder.
                    NewQty = TV 'all the stock!
                Else
                    NewQty = MyRound(TV * QtyNeeded / OldQty) 'calc how much of the TV is needed
                End If
                TV = TV - NewQty 'less needed
                OldQty = OldQty - QtyNeeded 'Adjust Qty going back to the correct now actual

                ' The negative TotalValue plus the share of TV covering the shortfall is passed to
                ' ApplyMod as the value of QtyNeeded units.
                ValueOfNewQty = PRS("TotalValue") + NewQty 'remember this and adjust for -ve qty
                ' This must be queued before the relative update further down. That update then
                ' adds only the remaining OldQty and TV on top of zero.
                SQL = "UPDATE Parts SET Quantity = 0, TotalValue = 0 WHERE PartID = " & PRS("PartID") 'We now have 0 quantity and 0 value
                If ApplySQL <> "n/a" Then
                    AddToBatchSQL(SQL, ApplySQL)
                Else
                    MySQLExecute(SQL)
                End If

                ' We have put in a layer of stock value at at the time of the enquiry
                ApplyMod(PRS("PartID"), ValueOfNewQty, QtyNeeded, tdate, tid, False, ApplySQL, IgnoreJobID)
            End If
            SQL = "UPDATE Parts SET Quantity = Quantity + " & OldQty & ", TotalValue = TotalValue + " & TV & " WHERE PartID = " & PRS("PartID")
            If ApplySQL <> "n/a" Then
                AddToBatchSQL(SQL, ApplySQL)
            Else
                MySQLExecute(SQL)
            End If
            ' For a job item being undone, stock is restored first and then the line value is
            ' cleared, so the function returns 0.
            If DoingBill And Undo Then
                ' Set the line value to zero
                TV = 0
                TotalValue = 0
                SQL = "UPDATE JobItems SET TV = 0 WHERE JobItemID = " & IRS("JobItemID")
                If ApplySQL <> "n/a" Then
                    AddToBatchSQL(SQL, ApplySQL)
                Else
                    MySQLExecute(SQL)
                End If
            End If
            TV = TotalValue
        End If

        ' These run after the quantity update, so the Quantity tests see the new stock. Stock at
        ' zero hides the part and positive stock shows it again.
        If PRS("PartType") = "Rebuild" Then
            SQL = "UPDATE Parts SET Hidden = True WHERE PartType = 'Rebuild' AND Hidden = False AND Quantity = 0 AND PartID = " & PRS("PartID")
            If ApplySQL <> "n/a" Then
                AddToBatchSQL(SQL, ApplySQL)
            Else
                MySQLExecute(SQL)
            End If
            SQL = "UPDATE Parts SET Hidden = False WHERE PartType = 'Rebuild' AND Hidden = True AND Quantity > 0 AND PartID = " & PRS("PartID")
            If ApplySQL <> "n/a" Then
                AddToBatchSQL(SQL, ApplySQL)
            Else
                MySQLExecute(SQL)
            End If
        End If

        DoInventory = TV
    End Function

    Public Sub CalcOnOrder()

        Dim pr As DataRow
        Dim SQL As String
        Dim t As DataTable = Nothing

        SQL = ""
        WaitOn()
        'Only looks at 'live POs (not the order ones)
        If MySQLQuickQuery("Select Parts.PartID,Parts.OnOrder,Sum(IF(ISNULL(POs.POID),0,IF(POs.POType = 'P' AND POs.Hidden = False,POItems.Qty - POItems.Received,0))) AS `OO` FROM (Parts LEFT JOIN POItems ON Parts.PartID = POItems.PartID) LEFT JOIN POs ON POItems.POID = POs.POID AND POs.POType = 'P' GROUP BY Parts.PartID HAVING Sum(IF(ISNULL(POs.POID),0,IF(POs.POType = 'P' AND POs.Hidden = False,POItems.Qty - POItems.Received,0))) <> OnOrder", t) Then
            For Each pr In t.Rows
                If Not IsDBNull(pr("OO")) And Not IsDBNull("OnOrder") Then
                    If pr("OnOrder") <> pr("OO") Then
                        AddToBatchSQL("UPDATE Parts SET OnOrder = " & pr("OO") & " WHERE PartID = " & pr!PartID, SQL)
                    End If
                End If
            Next
        End If
        CleanupDT(t)
        If SQL <> "" Then
            MySQLExecute(SQL, False, "CalcOnOrder")
            ' The parts pick list is refreshed only when some OnOrder changed.
            PickListIsOld(PickMode.PM_Parts)
        End If
        WaitOff()

    End Sub

    Public Sub CalcAllocAvail()

        Dim SQL As String
        Dim t As DataTable

        SQL = ""
        WaitOn()
        'we need to set all the allocated to zero in order to start with a clean sheet and calc the stock that's allocated but not invoiced
        AddToBatchSQL("UPDATE Parts SET Allocated = 0 WHERE Allocated <> 0", SQL)
        'Get all the allocations
        t = MySQLGetDataTable("Select Parts.PartID,JobType,Sum(JobItems.Qty) AS `Alloc` from Jobs,JobItems,Parts WHERE ClosedDate = 0 AND JobType <> 'Estimate' AND JobType <> 'Booking' AND Jobs.JobID = JobItems.JobID AND JobItems.PartID > 0 AND JobItems.PartID = Parts.PartID AND (Parts.PartType = 'Inventory' OR Parts.PartType = 'Buy-In' OR Parts.PartType = 'Rebuild') GROUP BY Parts.PartID,JobType")
        If DTHasResults(t) Then
            Dim Alloc As Double
            Dim ir As Integer
            For ir = 0 To t.Rows.Count - 1
                Alloc = GetDouble(t.Rows(ir)!Alloc)
                If Alloc <> 0 Then
                    ' Credit jobs bring stock back, so they reduce Allocated.
                    If t.Rows(ir)!JobType = "Credit" Then Alloc = -Alloc
                    AddToBatchSQL("UPDATE Parts SET Allocated = Allocated + " & Alloc & " WHERE PartID = " & t.Rows(ir)!PartID, SQL)
                End If
            Next
        End If
        CleanupDT(t)
        If SQL <> "" Then
            MySQLExecute(SQL, False, "CalcAllocAvail")
        End If
        PickListIsOld(PickMode.PM_Parts)
        WaitOff()

    End Sub

    ''' <summary>
    ''' Same valuation as taking stock in DoInventory, but without writing anything.
    ''' </summary>
    Public Function CalcCurrentInventoryValue(Q As Double, pid As Integer) As Decimal
        Dim t As DataTable = Nothing
        If Not MySQLQuickQuery("Select PartType,Quantity,TotalValue,Cost,TaxIncluded,Rate FROM Parts LEFT JOIN TaxCodes ON Parts.TaxCodeID = TaxCodes.TaxCodeID WHERE PartID = " & pid, t) Then Return 0

        Dim CurrentValue As Decimal
        Dim PartValue As Decimal
        Dim tr As DataRow = t.Rows(0)
        PartValue = CDec(tr("Cost"))
        If tr!TaxIncluded And Not IsDBNull(tr!Rate) Then
            Dim TaxAmt As Decimal
            TaxAmt = CalcTaxAmt(PartValue, CDbl(tr!Rate))
            PartValue = PartValue - TaxAmt
        End If

        If tr("PartType") = "Catalog" Or tr("PartType") = "Other" Then
            Return MyRound(PartValue * Q)
        End If

        Dim qty2 As Double
        Dim qty As Double
        If Q >= tr("Quantity") Then
            If tr("Quantity") > 0 Then
                qty2 = tr("Quantity")
                CurrentValue = CDec(tr("TotalValue"))
            Else
                qty2 = 0
                CurrentValue = 0
            End If
            qty = Q - qty2
            CurrentValue = CurrentValue + MyRound(PartValue * qty)
        Else
            If tr("Quantity") <= 0 Then
                CurrentValue = 0 'never negative!
            Else
                CurrentValue = MyRound(tr("TotalValue") * Q / tr("Quantity"))
            End If
        End If
        CleanupDT(t)
        Return CurrentValue
    End Function

End Module
