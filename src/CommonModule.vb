' Fills iGrid controls with a part's history and offers helpers for job and vehicle records. The
' grid refresh routines all follow one pattern: build a WHERE fragment for the part ID, add
' optional start and end date bounds, run the query into a DataTable, lay out the grid, populate
' it, release the table, then set footer sums. After populating, some routines rewrite cells by
' column index, so each query's column order has to match its header array. The module also
' recalculates cost, price, profit, profit percent and markup on a form, deletes buy-in records
' and their purchase order, and gathers client comments, vehicle comments and a vehicle's previous
' faults.
Imports System.Windows.Forms
Imports TenTec.Windows.iGridLib
Imports Automation.Glob.GlobModule

Module CommonModule

    '**************************************************************************
    Public Sub RefreshPurchases(pid As Integer, G As iGrid, sd As Integer, ed As Integer)

        Dim DT As DataTable = Nothing
        ' Suppliers, POs and POItems are joined through this WHERE text rather than JOIN syntax,
        ' so the part filter and the join conditions travel together into AddWhereClause.
        Dim s As String = "Suppliers.SupplierID = POs.SupplierID AND POs.POType <> 'P' AND " & _
                          "POs.POID = POItems.POID AND POItems.PartID = " & pid

        If sd > 0 Then AddWhereClause(s, "PODate >= " & sd)
        If ed > 0 Then AddWhereClause(s, "PODate<= " & ed)

        MySQLQuickQuery("Select DISTINCTROW " &
                        "POs.POID,PODate,PORef,Supplier,Qty,TotalInc,POType " &
                        "from POs,POItems,Suppliers " &
                        "WHERE POs.Hidden = False AND " & s &
                        " ORDER BY PODate DESC,POs.POID DESC", DT)

        SetupGridFromArray(G, {"_POID", "Date", "Inv#", "Supplier", "Quantity", "Total (Inc)", "_POType"})
        PopulateGrid(G, DT)
        CleanupDT(DT)

        ' Column 6 holds the PO type; for type "C" rows the quantity and total are negated so the
        ' footer sums net them off, e.g. a credit of 3 units at 45.00 becomes -3 and -45.00.
        For lp As Integer = 0 To G.Rows.Count - 1
            If G.Cells(lp, 6).Value = "C" Then
                G.Cells(lp, 4).Value = -GetDouble(G.Cells(lp, 4).Value)
                G.Cells(lp, 5).Value = -GetCurrency(G.Cells(lp, 5).Value)
            End If
        Next

        G.Footer.Cells(0, 4).AggregateFunction = iGAggregateFunction.iGafSum
        G.Footer.Cells(0, 5).AggregateFunction = iGAggregateFunction.iGafSum

    End Sub

    '**************************************************************************
    Public Sub RefreshOrders(pid As Integer, G As iGrid, sd As Integer, ed As Integer)

        Dim DT As DataTable = Nothing
        Dim s As String = "Suppliers.SupplierID = POs.SupplierID AND " &
                          "POs.POType = 'P' AND POs.POID = POItems.POID AND POItems.PartID = " & pid

        If sd > 0 Then AddWhereClause(s, "PODate >= " & sd)
        If ed > 0 Then AddWhereClause(s, "PODate<= " & ed)

        MySQLQuickQuery("Select DISTINCTROW " &
                        "POs.POID,PODate,PORef,Supplier,Qty " &
                        "from POs,POItems,Suppliers " &
                        "WHERE POs.Hidden = False AND " & s &
                        " ORDER BY PODate DESC,POs.POID DESC", DT)

        SetupGridFromArray(G, {"_POID", "Date", "Inv#", "Supplier", "Quantity"})
        PopulateGrid(G, DT)
        CleanupDT(DT)

        G.Footer.Cells(0, 4).AggregateFunction = iGAggregateFunction.iGafSum

    End Sub

    '**************************************************************************
    Public Sub RefreshLastSales(pid As Integer, G As iGrid, sd As Integer, ed As Integer)

        Dim DT As DataTable = Nothing
        Dim s As String = " Jobs.JobType <> 'Estimate' AND " &
                          "ClosedDate <> 0 AND " &
                          "JobItems.PartID <> 0 AND JobItems.PartID = " & pid

        If sd > 0 Then AddWhereClause(s, "ClosedDate >= " & sd)
        If ed > 0 Then AddWhereClause(s, "ClosedDate <= " & ed)

        ' Jobs.JobID is selected twice so one copy fills the "_JobID" column and the other the
        ' "Inv#" column; TransAccID and TV feed the two trailing columns that the loop below
        ' reads.
        MySQLQuickQuery("Select DISTINCTROW " &
                        "Jobs.JobID,ClosedDate,Jobs.JobID,ClientCompany,Qty,TotalInc,JobType," &
                        "TransAccID,TV " &
                        "FROM ((Jobs INNER JOIN JobItems ON Jobs.JobID = JobItems.JobID) LEFT JOIN Clients ON Clients.ClientID = Jobs.ClientID) LEFT JOIN Transactions ON JobItems.TransID4 = Transactions.TransactionID " &
                        "WHERE " & s & " ORDER BY ClosedDate DESC,Jobs.JobID DESC", DT)

        SetupGridFromArray(G, {"_JobID", "Date", "Inv#", "Client/Company", "Quantity", "Total (Inc)", "_JobType", "_AccID", "_TV"})
        PopulateGrid(G, DT)
        CleanupDT(DT)

        ' Credit jobs have quantity and total negated first, so a credit row that also fails the
        ' account test ends up looking like "(-2)*".
        For lp As Integer = 0 To G.Rows.Count - 1
            If G.Cells(lp, 6).Value = "Credit" Then
                G.Cells(lp, 4).Value = -GetDouble(G.Cells(lp, 4).Value)
                G.Cells(lp, 5).Value = -GetCurrency(G.Cells(lp, 5).Value)
            End If
            ' Rebuild rows show "Rebuild" in the client column and take their total from the TV
            ' value in column 8; any other row whose transaction account differs from Acc_IA has
            ' quantity and total wrapped as "(value)*".
            If G.Cells(lp, 6).Value = "Rebuild" Then
                G.Cells(lp, 3).Value = "Rebuild"
                G.Cells(lp, 5).Value = G.Cells(lp, 8).Value
            ElseIf GetInteger(G.Cells(lp, 7).Value) <> Acc_IA Then
                G.Cells(lp, 4).Value = "(" & G.Cells(lp, 4).Value & ")*"
                G.Cells(lp, 5).Value = "(" & G.Cells(lp, 5).Value & ")*"
            End If
        Next

        G.Footer.Cells(0, 4).AggregateFunction = iGAggregateFunction.iGafSum
        G.Footer.Cells(0, 5).AggregateFunction = iGAggregateFunction.iGafSum

    End Sub

    '**************************************************************************
    Public Sub RefreshLastAdj(pid As Integer, G As iGrid, sd As Integer, ed As Integer)

        Dim DT As DataTable = Nothing
        ' JobID = 0 restricts this to adjustments not tied to a job.
        Dim s As String = "JobID = 0 AND PartID <> 0 AND PartID = " & pid

        If sd > 0 Then AddWhereClause(s, "TheDate >= " & sd)
        If ed > 0 Then AddWhereClause(s, "TheDate<= " & ed)

        MySQLQuickQuery("Select AdjustmentID,TheDate,CONCAT(Who,' - ',Why),Qty,Value " &
                        "FROM Adjustments " &
                        "WHERE " & s & " ORDER BY TheDate DESC, AdjustmentID DESC", DT)

        SetupGridFromArray(G, {"_AdjID", "Date", "Adjustment", "Quantity", "Value"})
        PopulateGrid(G, DT)
        CleanupDT(DT)

        ' The filter string is rebuilt from scratch because the stocktake query filters on EndDate
        ' instead of TheDate.
        s = "EndDate <> 0 AND (QDiff <> 0 OR VDiff <> 0) AND " &
            "PartID <> 0 AND PartID = " & pid

        If sd > 0 Then AddWhereClause(s, "EndDate >= " & sd)
        If ed > 0 Then AddWhereClause(s, "EndDate <= " & ed)

        ' The grid is not set up again here, so this query returns id, date, description, quantity
        ' difference and value difference in the same order as the adjustment columns.
        MySQLQuickQuery("Select StockTakes.StockTakeID,EndDate,CONCAT('Stocktake - ',Description),QDiff,VDiff " &
                        "FROM StockTakes INNER JOIN STInventory ON StockTakes.StockTakeID = STInventory.StockTakeID " &
                        "WHERE " & s & " ORDER BY EndDate DESC", DT)

        PopulateGrid(G, DT, False, PickMode.PM_Nothing, True)
        CleanupDT(DT)

        G.Footer.Cells(0, 3).AggregateFunction = iGAggregateFunction.iGafSum
        G.Footer.Cells(0, 4).AggregateFunction = iGAggregateFunction.iGafSum

    End Sub

    '**************************************************************************
    Public Sub RefreshAllocations(pid As Integer, G As iGrid, sd As Integer, ed As Integer)

        Dim DT As DataTable = Nothing
        Dim s As String = "PartID <> 0 AND PartID = " & pid

        If sd > 0 Then AddWhereClause(s, "OpenedDate >= " & sd)
        If ed > 0 Then AddWhereClause(s, "OpenedDate <= " & ed)

        ' Estimates and bookings are excluded here; bookings are fetched separately by the second
        ' query.
        MySQLQuickQuery("Select Jobs.JobID,OpenedDate,Jobs.JobID,JobType,Qty " &
                        "FROM Jobs INNER JOIN JobItems ON Jobs.JobID = JobItems.JobID " &
                        "WHERE JobType <> 'Estimate' AND JobType <> 'Booking' AND ClosedDate = 0 AND " & s &
                        " ORDER BY OpenedDate DESC, Jobs.JobID DESC", DT)

        SetupGridFromArray(G, {"_JobID", "Date", "Job", "Type", "Quantity"})
        PopulateGrid(G, DT)
        CleanupDT(DT)

        s = "PartID <> 0 AND PartID = " & pid

        If sd > 0 Then AddWhereClause(s, "StartDate >= " & sd)
        If ed > 0 Then AddWhereClause(s, "StartDate <= " & ed)

        ' Booking rows are filtered on StartDate but sorted by OpenedDate, and the date column
        ' shows StartDate.
        MySQLQuickQuery("Select Jobs.JobID,StartDate,Jobs.JobID,JobType,Qty " &
                        "FROM Jobs,POs,POItems " &
                        "WHERE ClosedDate = 0 AND JobType = 'Booking' AND " &
                        "POs.POID = POItems.POID AND Jobs.JobID = POItems.JobID AND " & s &
                        " ORDER BY OpenedDate DESC, Jobs.JobID DESC", DT)

        PopulateGrid(G, DT, False, PickMode.PM_Nothing, True)
        CleanupDT(DT)


        G.Footer.Cells(0, 4).AggregateFunction = iGAggregateFunction.iGafSum

    End Sub

    '**************************************************************************
    Public Sub DoProfitCalc(F As Form, Optional ind As Integer = 0)

        Dim A As Decimal
        Dim B As Decimal
        Dim C As Decimal
        Dim Pc As Double
        Dim Mk As Double
        Dim TCtl As Control = Nothing
        Dim CCtl As Control = Nothing
        Dim PCtl As Control = Nothing
        Dim MCtl As Control = Nothing
        Dim BCtl As Control = Nothing
        Dim CalcCtl As Control = Nothing
        Dim ct As Integer

        TCtl = GetFormControlRef(F, "Cost")
        ' Cases 0 and 1 read the same Price1 box but write to different profit, percent and markup
        ' boxes.
        Select Case ind
            Case 0
                ' Index 0 reads the Price1 box with the unnumbered profit, percent and markup boxes.
                CCtl = GetFormControlRef(F, "Price1")
                PCtl = GetFormControlRef(F, "Profit")
                MCtl = GetFormControlRef(F, "ProfPer")
                BCtl = GetFormControlRef(F, "Markup")
            Case 1
                CCtl = GetFormControlRef(F, "Price1")
                PCtl = GetFormControlRef(F, "Profit1")
                MCtl = GetFormControlRef(F, "ProfPer1")
                BCtl = GetFormControlRef(F, "Markup1")
            Case 2
                CCtl = GetFormControlRef(F, "Price2")
                PCtl = GetFormControlRef(F, "Profit2")
                MCtl = GetFormControlRef(F, "ProfPer2")
                BCtl = GetFormControlRef(F, "Markup2")
            Case 3
                CCtl = GetFormControlRef(F, "Price3")
                PCtl = GetFormControlRef(F, "Profit3")
                MCtl = GetFormControlRef(F, "ProfPer3")
                BCtl = GetFormControlRef(F, "Markup3")
        End Select
        CalcCtl = GetFormControlRef(F, "CalcBut")
        ' A non-numeric Tag defaults the mode to price-driven.
        If Not IsNumeric(CalcCtl.Tag) Then ct = 1 Else ct = GetInteger(CalcCtl.Tag)
        ' No cost, or a price of "n/a", means there is nothing to calculate, so the form is left
        ' untouched.
        If TCtl.Text = "" OrElse CCtl.Text = "n/a" Then Exit Sub
        A = CheckCurrencyField(TCtl)
        B = CheckCurrencyField(CCtl)
        C = CheckCurrencyField(PCtl)
        Pc = CheckDoubleField(MCtl)
        Mk = CheckDoubleField(BCtl)
        ' A field check that yields -1 is treated as invalid input; the form beeps and nothing is
        ' changed.
        If A = -1 Or B = -1 Or C = -1 Or Pc = -1 Or Mk = -1 Then
            Beep()
            Exit Sub
        End If
        ' A zero cost would make the markup divide by zero.
        If A = 0 Then Exit Sub
        Select Case ct
            ' With cost 80 and price 100: profit 20, percent 20/100 = 20, markup (100/80 - 1) ×
            ' 100 = 25.
            Case 1
                If B = 0 Then Exit Sub
                C = B - A
                Pc = (C / B) * 100
                Mk = ((B / A) - 1) * 100
            Case 2
                If C = 0 Then Exit Sub
                B = A + C
                Pc = (C / B) * 100
                Mk = ((B / A) - 1) * 100
            ' Percent is taken on price, so cost 80 at 20% gives profit 80 × 20 / 80 = 20 and
            ' price 100; 100% or more is rejected because the divisor would be zero or negative.
            Case 3
                If Pc = 0 Or Pc >= 100 Then Exit Sub
                C = A * Pc / (100 - Pc)
                B = A + C
                Mk = ((B / A) - 1) * 100
            ' Cost 80 with markup 25 gives price 80 × 1.25 = 100, profit 20, percent 20.
            Case 4
                If Mk = 0 Then Exit Sub
                B = A * (1 + Mk / 100)
                C = B - A
                Pc = (C / B) * 100
        End Select
        TCtl.Text = FormatCurrency(A)
        CCtl.Text = FormatCurrency(B)
        PCtl.Text = FormatCurrency(C)
        ' Int drops the fraction toward negative infinity, so 33.3 shows as 33 and -12.5 as -13.
        MCtl.Text = Int(Pc).ToString
        BCtl.Text = Int(Mk).ToString
        ' The mode is stored back so the next calculation uses the same input field.
        CalcCtl.Tag = ct


    End Sub

    '**************************************************************************
    Public Sub WipeBuyIn(jid As Object)

        Dim DT As DataTable = Nothing
        Dim POID As Integer
        Dim POIID As Integer

        ' Only the first matching row is used; with no match POID stays 0 and the PO deletes are
        ' skipped.
        If MySQLQuickQuery("Select POItemID,POID,Quantity," &
                          "Credited,Cost from POItems WHERE TID = " & GetInteger(jid) &
                          " AND ItemType = 'Buy-In'", DT) Then
            POID = DT.Rows(0).Item("POID")
            POIID = DT.Rows(0).Item("POItemID")
        End If
        CleanupDT(DT)
        If ValidID(POID) Then
            MySQLExecute("DELETE FROM POItems WHERE POItemID = " & POIID)
            ' The PO is deleted only once no item rows remain under it.
            If Not MySQLCheckQuery("Select TID from POItems WHERE " &
                                   "POID = " & POID) Then
                MySQLExecute("DELETE FROM POs WHERE POID = " & POID)
            End If
        End If
        ' The BuyIns row is deleted whether or not a PO item was found.
        MySQLExecute("DELETE FROM BuyIns WHERE BuyInID = " & GetInteger(jid))

    End Sub

    '**************************************************************************
    Public Function GetClientComments(CID As Integer) As String

        Dim DT As DataTable = Nothing
        Dim st As String = ""

        If MySQLQuickQuery("SELECT Comments FROM Clients " &
                         "WHERE ClientID = " & CID, DT) Then
            st = DT.Rows(0).Item("Comments")
        End If
        CleanupDT(DT)
        Return st

    End Function

    '**************************************************************************
    Public Function GetVehicleComments(VID As Integer) As String

        Dim DT As DataTable = Nothing
        Dim st As String = ""

        If MySQLQuickQuery("Select CommentDate,Comment " &
                           "FROM Comments WHERE LinkType = 'Vehicle' AND " &
                           "LinkID = " & VID &
                           " ORDER BY CommentDate ASC,CommentID ASC", DT) Then
            For lp As Integer = 0 To DT.Rows.Count - 1
                If st <> "" Then st &= vbCrLf
                st &= GetDateStringFromMyDate(DT.Rows(lp).Item("CommentDate")) & ": " &
                      DT.Rows(lp).Item("Comment")
            Next
        End If
        CleanupDT(DT)
        Return st

    End Function

    '**************************************************************************
    Public Function GetPreviousFaults(VID As Integer, UseRTF As Boolean) As String

        Dim st As String = ""
        Dim DT As DataTable = Nothing

        If MySQLQuickQuery("SELECT Faults FROM Jobs " &
                            "WHERE VehicleID = " & VID &
                            " AND ClosedDate <> 0 ORDER BY ClosedDate DESC LIMIT 1", DT) Then
            ' The RichTextBox converts between formats: stored RTF is loaded through .Rtf and
            ' plain text through .Text, so either output form works for either stored form.
            Using Rich As New RichTextBox
                With Rich
                    Dim pt As String = DT.Rows(0).Item("Faults")
                    If IsRTF(pt) Then .Rtf = pt Else .Text = pt
                    If UseRTF Then
                        st = .Rtf
                    Else
                        st = Trim(.Text)
                    End If
                End With
            End Using
        End If
        CleanupDT(DT)
        Return st

    End Function

    '**************************************************************************
    Public Function WantPreviousFaults(pf As String) As Boolean

        Dim st As String
        If pf <> "" Then
            ' Only the text shown in the prompt is cut to 500 characters plus "....."; the
            ' caller's full string is not changed.
            If Len(pf) > 500 Then
                st = Left(pf, 500) & "....."
            Else
                st = pf
            End If
            If Len(st) > 0 AndAlso
                YesNo("This vehicle had the following faults in it's previous job:" & vbCrLf &
                      vbCrLf &
                      st & vbCrLf & vbCrLf &
                      "Do you want to copy them into this new job card?", "Copy old faults?") Then
                Return True
            End If
        End If
        Return False

    End Function

End Module
