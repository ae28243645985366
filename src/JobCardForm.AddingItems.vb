' Adds services, parts and loyalty redemptions to the job card grid, and keeps buy-in part rows in
' step with purchase orders. Each add follows the same path. It prices the item from the selected
' price level and computes the ex-tax, tax and inc-tax totals. It then inserts a staging JobItems
' record, reloads it into the grid through GetLoadJobItemSQL and LoadJobItem, and deletes the
' database row so only the grid holds the item. Part and loyalty rows hang off an existing service
' row found with FindSidPid(sid, 0), so the service row must be there first; AddServiceToJobCard
' adds the service's own parts only after loading the service row.
Option Explicit On
Imports TenTec.Windows.iGridLib
Imports Automation.Glob
Imports Automation.UtilModule
Imports Automation.MySQLModule

Partial Public Class JobCardForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' Adds service sid and, unless ServiceOnly, its parts and work text. Returns False if the
    ''' service lookup, the insert or the reload fails. DefHours of -1 means no hour count was
    ''' given. Est and IsUpSell are stored on the row as passed.
    ''' </summary>
    Public Function AddServiceToJobCard(ByVal sid As Integer, Optional ByVal DefHours As Double = -1, Optional ByVal IsUpSell As Boolean = False, Optional ByVal Est As Double = 0, Optional ByVal ServiceOnly As Boolean = False) As Boolean

        Dim rs As New MyRSClass
        Dim RowID As Integer
        Dim ServiceRow As DataRow
        Dim IDT As DataTable = Nothing
        Dim PDT As DataTable = Nothing

        ' The LEFT JOIN keeps services with no tax code; their Rate is then DBNull, and the
        ' TaxRate assignment below is skipped.
        If Not MySQLQuickQuery("Select * from Services LEFT JOIN TaxCodes ON Services.TaxCodeID = TaxCodes.TaxCodeID WHERE ServiceID = " & sid, IDT, False) Then
            MyMsgBox("Unable to find service.", "Automation", False, "")
            Return False
        End If

        ServiceRow = IDT.Rows(0)

        ' Every exit after this point calls WaitOff first, so the two stay balanced.
        WaitOn()

        Dim mid As Integer
        Dim PrefSQL As String
        Dim UsePM As Integer
        ' Labour services use the labour level, fixed-price services the fixed-price level and all
        ' others the mechanical level. An empty or zero selector falls back to level 1, and the
        ' level picks column Price1, Price2 and so on by name.
        If IsLabourService(CStr(ServiceRow.Item("Code"))) Then
            UsePM = GetInteger(PPLabour.Text)
        ElseIf CBool(ServiceRow.Item("FixedPrice")) Then
            UsePM = GetInteger(PPFP.Text)
        Else
            UsePM = GetInteger(PPMech.Text)
        End If
        If UsePM = 0 Then UsePM = 1
        Dim PriceToUse As Decimal = MyRound(CType(ServiceRow.Item("Price" & CStr(UsePM)), Decimal))
        ' The discount service always starts at zero price, and its hours are forced hidden below.
        If sid = GlobModule.DiscountServiceID Then PriceToUse = 0

        ' The recordset is opened only to add one staging record; the values set here are read
        ' back through GetLoadJobItemSQL so the grid row has the same shape as items loaded from
        ' the database.
        rs.DoQuery("JobItems", "", "", False, True, False)

        rs.AddNew()

        rs.Item("JobID") = JobID.Text
        rs.Item("ServiceID") = sid
        rs.Item("HideHours") = ServiceRow.Item("HideHoursDefault")

        If sid = GlobModule.DiscountServiceID Then rs.Item("HideHours") = True

        rs.Item("FPInc") = ServiceRow.Item("FixedPrice")

        ' With explicit hours the line is hours times the labour rate, e.g. 2.5 hours at 80 gives
        ' TotalEx 200; the tax-included back-out further down is skipped in this case.
        If DefHours <> -1 Then
            rs.Item("Qty") = DefHours
            rs.Item("UnitPrice") = GetLabourRate(CInt(ServiceRow.Item("LRSID")), UsePM, False)
            rs.Item("TotalEx") = MyRound(CType(rs.Item("Qty") * rs.Item("UnitPrice"), Decimal))

        Else

            ' Labour services are a single unit at the level price.
            If IsLabourService(CStr(ServiceRow.Item("Code"))) Then
                rs.Item("Qty") = 1
                rs.Item("UnitPrice") = PriceToUse
                rs.Item("TotalEx") = PriceToUse
            Else
                ' For other services the price is the total, and Qty is the hours it buys at the
                ' labour rate, e.g. price 150 at rate 100 gives 1.5 before DoubleTruncate. A zero
                ' price becomes one unit at zero, and a zero rate gives zero hours rather than
                ' dividing by zero.
                rs.Item("TotalEx") = PriceToUse
                If PriceToUse = 0 Then
                    rs.Item("UnitPrice") = 0
                    rs.Item("Qty") = 1
                Else
                    rs.Item("UnitPrice") = GetLabourRate(CInt(ServiceRow.Item("LRSID")), UsePM, False)

                    If rs.Item("UnitPrice") = 0 Then
                        rs.Item("Qty") = 0
                    Else
                        rs.Item("Qty") = DoubleTruncate(GetDouble(rs.Item("TotalEx") / rs.Item("UnitPrice")))

                    End If
                End If
            End If

        End If

        rs.Item("TaxCodeID") = ServiceRow.Item("TaxCodeID")

        ' TaxRate acts as a fraction of TotalEx: TotalEx 100 at 0.15 gives TaxAmt 15 and TotalInc
        ' 115.
        If Not IsDBNull(ServiceRow.Item("Rate")) Then rs.Item("TaxRate") = ServiceRow.Item("Rate")

        rs.Item("TaxAmt") = MyRound(CType(rs.Item("TotalEx") * rs.Item("TaxRate"), Decimal))
        rs.Item("TotalInc") = rs.Item("TotalEx") + rs.Item("TaxAmt")

        ' When the price already includes tax, the price becomes TotalInc and CalcTaxAmt backs the
        ' tax out of it. UnitPrice (labour) or Qty (other services) is then recomputed from the
        ' reduced TotalEx, as in the branch above.
        If ServiceRow.Item("TaxIncluded") And DefHours = -1 Then

            rs.Item("TotalInc") = rs.Item("TotalEx")

            rs.Item("TaxAmt") = CalcTaxAmt(rs.Item("TotalInc"), rs.Item("TaxRate"))

            rs.Item("TotalEx") = rs.Item("TotalInc") - rs.Item("TaxAmt")

            If IsLabourService(CStr(ServiceRow.Item("Code"))) Then
                rs.Item("UnitPrice") = rs.Item("TotalEx")
            Else
                If rs.Item("UnitPrice") = 0 Then
                    rs.Item("Qty") = 0
                Else
                    rs.Item("Qty") = DoubleTruncate(GetDouble(rs.Item("TotalEx") / rs.Item("UnitPrice")))
                End If
            End If
        End If

        ' The dynamic service is forced to one unit at zero rate whatever the pricing produced,
        ' while its totals stay as computed.
        If sid = DynamicServiceID Then
            rs.Item("UnitPrice") = 0
            rs.Item("Qty") = 1
        End If

        rs.Item("PriceType") = UsePM
        rs.Item("UpSell") = IsUpSell
        rs.Item("Est") = Est

        If Not rs.Update(False, "n/a") Then

            WaitOff()
            Return False
        Else

            mid = rs.ID

            CleanupMyRS(rs)

            ' Now reload this ID
            If Not MySQLQuickQuery(GetLoadJobItemSQL(mid), PDT, False) Then
                WaitOff()
                Return False
            End If

            ' LoadJobItem adds the grid row; the database copy is deleted straight after, so only
            ' the grid holds the item.
            LoadJobItem(PDT.Rows(0))

            CleanupDT(PDT)

            MySQLExecute("DELETE FROM JobItems WHERE JobItemID = " & mid, False, "", False)

            ' The service row just loaded is the last grid row; its index is captured before
            ' AddPartToJobCard appends more rows, so the work text can be attached to it later.
            RowID = JobGrid.Rows.Count - 1

            If Not ServiceOnly Then
                ' Default parts linked to the service; hidden parts and Buy-In or Rebuild types
                ' are excluded here and in the make/model query.
                PrefSQL = "Select Parts.*,ServiceParts.Quantity AS `SQ` from ServiceParts, Parts WHERE ServiceParts.ServiceID = " & sid & " AND ServiceParts.PartID = Parts.PartID AND Parts.Hidden = False AND (PartType <> 'Buy-In' AND PartType <> 'Rebuild')"
                ' With learning on and the vehicle's make/model known, parts recorded for this
                ' service on that make/model replace the defaults, but only when at least one such
                ' record exists.
                If UseLearning And ValidID(VehicleID.Text) And ValidID(MakeModelID.Text) Then
                    ' mid no longer holds the job item ID from here on; it is reused for the
                    ' make/model ID.
                    mid = GetInteger(MakeModelID.Text)
                    If MySQLCheckQuery("SELECT * FROM MakeModelParts WHERE ServiceID = " & sid & " AND MakeModelID = " & mid, False) Then
                        PrefSQL = "Select Parts.*,MakeModelParts.Quantity AS `SQ` from MakeModelParts,Parts WHERE MakeModelParts.ServiceID = " & sid & " AND MakeModelParts.PartID = Parts.PartID AND MakeModelParts.MakeModelID = " & mid & " AND Parts.Hidden = False AND (PartType <> 'Buy-In' AND PartType <> 'Rebuild')"
                    End If
                End If

                If MySQLQuickQuery(PrefSQL, PDT, False) Then

                    For Each PartRow As DataRow In PDT.Rows
                        ' Links with a zero quantity are skipped.
                        If PartRow.Item("SQ") <> 0 Then

                            ' CheckForAltParts receives the free stock (on-hand Quantity minus
                            ' Allocated) and the needed quantity SQ, and returns the part ID that
                            ' is actually added, which can differ from PartID.
                            Dim PartID As Integer = CheckForAltParts(CInt(PartRow.Item("PartID")), CStr(PartRow.Item("PartNumber")), CStr(PartRow.Item("PartType")), CInt(PartRow.Item("AltPartID")), CDbl(PartRow.Item("Quantity") - PartRow.Item("Allocated")), CDbl(PartRow.Item("SQ")))

                            ' Each part goes under this service at the linked quantity, with its
                            ' cost and hidden warnings enabled.
                            AddPartToJobCard(sid, PartID, CType(PartRow.Item("SQ"), Double), False, 0, False, False)

                        End If

                    Next

                End If

                CleanupDT(PDT)

                ' Work text items of class 'W' linked to the service are handled in one of two
                ' ways. With ServiceText set they go into an off-screen RichTextBox that is then
                ' attached to the service row; otherwise they are appended directly to WorkDone.
                PrefSQL = "Select Description from TextItems,ServiceItems WHERE Class = 'W' AND TextItems.TextItemID = ServiceItems.ItemID AND ServiceItems.ServiceID = " & sid
                Dim LocRTF As New RichTextBox
                If MySQLQuickQuery(PrefSQL, PDT, False) Then
                    For mj As Integer = 0 To PDT.Rows.Count - 1

                        If GlobModule.ServiceText Then
                            InsertRTFItem(LocRTF, CStr(PDT.Rows(mj).Item("Description")), False)

                        Else
                            InsertRTFItem(WorkDone, CStr(PDT.Rows(mj).Item("Description")), False)

                        End If

                    Next
                End If
                CleanupDT(PDT)
                If GlobModule.ServiceText Then
                    ' Text is attached only when at least one item produced some.
                    If LocRTF.Text <> "" Then
                        SetJobItemText(RowID, LocRTF.Rtf)
                    End If
                End If
                LocRTF.Dispose()
            End If
            WaitOff()
            Return True
        End If

    End Function

    ''' <summary>
    ''' Adds part pid under service sid. With addto, an existing row for the same service and part
    ''' is raised by one instead, ignoring StartingQ. Returns False when the service row is missing,
    ''' the part is not found, or the insert or reload fails; messages are suppressed while
    ''' IntCheckInProgress is set.
    ''' </summary>
    Public Function AddPartToJobCard(ByVal sid As Integer, ByVal pid As Integer, Optional ByVal StartingQ As Double = 1, Optional ByVal OnOrder As Boolean = False, Optional ByVal POID As Integer = 0, Optional ByVal addto As Boolean = False, Optional ByVal IgnoreWarnings As Boolean = False) As Boolean

        Dim rs As New MyRSClass
        Dim NewItemID, RowID As Integer
        Dim dt As DataTable = Nothing
        Dim PDT As DataTable = Nothing
        Dim PartRow As DataRow

        If addto Then
            RowID = FindSidPid(sid, pid)
            'If there is already part then just increase by one
            If RowID <> -1 Then
                Dim currQ As Double = GetDouble(JobGrid.CellValues(RowID, "Quantity"))
                currQ += 1
                JobChange(RowID, "Quantity", currQ)
                Return True
            End If
        End If

        ' A part row needs its service row already in the grid, because the fixed-price and
        ' up-sell flags below are copied from that row.
        If FindSidPid(sid, 0) = -1 Then
            If Not GlobModule.IntCheckInProgress Then MyMsgBox("Service not found for part!", "Automation", False, "")
            Return False
        End If

        'Get part info
        If Not MySQLQuickQuery("Select Parts.*,TaxCodes.Rate from Parts LEFT JOIN TaxCodes ON Parts.TaxCodeID = TaxCodes.TaxCodeID WHERE PartID = " & pid, PDT, False) Then
            If Not GlobModule.IntCheckInProgress Then MyMsgBox("Unable to find part record.", "Automation", False, "")
            Return False
        End If

        PartRow = PDT.Rows(0)

        WaitOn()

        Dim UsePM As Integer = GetInteger(PPParts.Text)

        ' Parts use their own price level, clamped to 1 through 4 so that Price1 to Price4 always
        ' names a real column.
        If UsePM < 1 Or UsePM > 4 Then UsePM = 1
        Dim PriceToUse As Decimal = MyRound(CType(PartRow.Item("Price" & CStr(UsePM)), Decimal))

        rs.DoQuery("JobItems", "", "", False, True, False)

        rs.AddNew()

        rs.Item("JobID") = GetInteger(JobID.Text)
        rs.Item("ServiceID") = sid
        rs.Item("PartID") = pid
        rs.Item("FPInc") = GetBoolean(JobGrid.CellValues(FindSidPid(sid, 0), "_FPInc"))
        rs.Item("UpSell") = GetBoolean(JobGrid.CellValues(FindSidPid(sid, 0), "_UpSell"))

        rs.Item("Qty") = StartingQ

        ' A zero starting quantity becomes 1, so TotalEx is never forced to zero by quantity
        ' alone; e.g. 12.50 at Qty 2 gives 25.00.
        If rs.Item("Qty") = 0 Then rs.Item("Qty") = 1
        rs.Item("UnitPrice") = PriceToUse

        rs.Item("TotalEx") = MyRound(CType(rs.Item("UnitPrice") * rs.Item("Qty"), Decimal))

        rs.Item("TaxCodeID") = PartRow.Item("TaxCodeID")

        If Not IsDBNull(PartRow.Item("Rate")) Then rs.Item("TaxRate") = PartRow.Item("Rate")

        rs.Item("TaxAmt") = MyRound(CType(rs.Item("TotalEx") * rs.Item("TaxRate"), Decimal))

        rs.Item("TotalInc") = rs.Item("TotalEx") + rs.Item("TaxAmt")

        ' For tax-included parts the computed total is treated as inclusive. The tax is backed out
        ' and UnitPrice is recalculated as TotalEx divided by Qty, then rounded. For example, a
        ' 23.00 inclusive total at Qty 2 with tax of 3.00 gives TotalEx 20.00 and UnitPrice 10.00.
        If GetBoolean(PartRow.Item("TaxIncluded")) Then

            rs.Item("TotalInc") = rs.Item("TotalEx")

            rs.Item("TaxAmt") = CalcTaxAmt(CType(rs.Item("TotalInc"), Decimal), CDbl(rs.Item("TaxRate")))

            rs.Item("TotalEx") = rs.Item("TotalInc") - rs.Item("TaxAmt")

            Dim zTE As Decimal = GetCurrency(rs.Item("TotalEx"))
            Dim zQ As Decimal = GetCurrency(rs.Item("Qty"))
            Dim zUP As Decimal = 0
            If zQ <> 0 Then
                zUP = zTE / zQ
                zUP = MyRound(zUP)
            End If
            rs.Item("UnitPrice") = zUP

        End If

        rs.Item("PriceType") = UsePM
        rs.Item("OnOrder") = OnOrder
        rs.Item("POID") = POID

        If Not rs.Update(False, "n/a") Then

            WaitOff()
            Return False
        Else

            NewItemID = rs.ID

            CleanupMyRS(rs)

            ' Now reload this ID
            If Not MySQLQuickQuery(GetLoadJobItemSQL(NewItemID), dt, False) Then

                WaitOff()
                Return False
            End If

            LoadJobItem(dt.Rows(0))

            CleanupDT(dt)

            ' Same staging pattern as for services: the record is removed once the grid row is
            ' loaded.
            MySQLExecute("DELETE FROM JobItems WHERE JobItemID = " & NewItemID, False, "", False)

            WaitOff()

            ' Warnings compare the level price, taken before any tax back-out, against the part's
            ' cost. A zero cost takes the place of the below-cost warning. The hidden warning is
            ' added on its own line when HiddenPartWarn is set.
            If Not IgnoreWarnings Then
                Dim MsgTxt As String = ""

                If PartRow.Item("Cost") = 0 Then
                    MsgTxt = "Warning: " & PartRow.Item("PartNumber") & " - " & PartRow.Item("Part") & " has a zero cost."
                ElseIf PriceToUse < PartRow.Item("Cost") Then
                    MsgTxt = "Warning: " & PartRow.Item("PartNumber") & " - " & PartRow.Item("Part") & " is being sold for less than cost."
                End If

                If GlobModule.HiddenPartWarn And GetBoolean(PartRow.Item("Hidden")) Then
                    If MsgTxt <> "" Then MsgTxt = MsgTxt & vbCrLf
                    MsgTxt = MsgTxt & "Warning: " & PartRow.Item("PartNumber") & " - " & PartRow.Item("Part") & " is hidden."
                End If

                If MsgTxt <> "" And Not GlobModule.IntCheckInProgress Then MyMsgBox(MsgTxt, "Automation", False, "")
            End If

            Return True
        End If

    End Function

    ''' <summary>
    ''' Cancels a service's charge by adding a loyalty part row under it with zero quantity and
    ''' rate. Its TotalEx, TaxAmt and TotalInc are the negatives of the service row's, e.g. a 115
    ''' inclusive service gets a -115 row. Does nothing if a redemption row already exists or the
    ''' service row is missing. Job totals are recalculated with JobFigures at the end.
    ''' </summary>
    Private Sub AddLoyaltyRedemption(ByVal sid As Integer)
        Dim RowID As Integer
        Dim NewRowID As Integer
        Dim rs As New MyRSClass
        Dim PDT As DataTable = Nothing

        If FindSidPid(sid, LoyaltyPartID) <> -1 Then Exit Sub

        RowID = FindSidPid(sid, 0)

        If RowID = -1 Then Exit Sub

        WaitOn()

        rs.DoQuery("JobItems", "", "", False, True, False)

        rs.AddNew()

        rs.Item("JobID") = JobID.Text
        rs.Item("ServiceID") = sid
        rs.Item("PartID") = LoyaltyPartID
        rs.Item("FPInc") = False
        rs.Item("PriceType") = 1
        rs.Item("Qty") = 0
        rs.Item("UnitPrice") = 0
        rs.Item("TotalEx") = -GetCurrency(JobGrid.CellValues(RowID, "_TotalEx"))
        rs.Item("TaxCodeID") = GetInteger(JobGrid.CellValues(RowID, "_TaxCodeID"))
        rs.Item("TaxRate") = GetDouble(JobGrid.CellValues(RowID, "_TaxRate"))
        rs.Item("TaxAmt") = -GetCurrency(JobGrid.CellValues(RowID, "_TaxAmt"))
        rs.Item("TotalInc") = -GetCurrency(JobGrid.CellValues(RowID, "_TotalInc"))

        If Not rs.Update(False, "n/a") Then
            WaitOff()
            Exit Sub
        End If

        NewRowID = rs.ID
        CleanupMyRS(rs)

        ' Now reload this ID
        If Not MySQLQuickQuery(GetLoadJobItemSQL(NewRowID), PDT, False) Then
            WaitOff()
            Exit Sub
        End If

        LoadJobItem(PDT.Rows(0))

        CleanupDT(PDT)

        MySQLExecute("DELETE FROM JobItems WHERE JobItemID = " & NewRowID, False, "", False)

        WaitOff()

        JobFigures()

    End Sub

    ''' <summary>
    ''' Copies the service row's current totals and tax code, negated, onto its existing redemption
    ''' row so the pair keeps netting to zero after the service is repriced. Missing either row
    ''' makes this a no-op.
    ''' </summary>
    Private Sub UpdateLoyaltyRedemption(ByVal sid As Integer)
        Dim LPRowID As Integer
        Dim SRowID As Integer

        LPRowID = FindSidPid(sid, LoyaltyPartID)
        If LPRowID = -1 Then Exit Sub

        SRowID = FindSidPid(sid, 0)
        If SRowID = -1 Then Exit Sub

        JobGrid.CellValues(LPRowID, "_TotalEx") = -JobGrid.CellValues(SRowID, "_TotalEx")
        JobGrid.CellValues(LPRowID, "_TaxCodeID") = JobGrid.CellValues(SRowID, "_TaxCodeID")
        JobGrid.CellValues(LPRowID, "_TaxRate") = JobGrid.CellValues(SRowID, "_TaxRate")
        JobGrid.CellValues(LPRowID, "_TaxAmt") = -JobGrid.CellValues(SRowID, "_TaxAmt")
        JobGrid.CellValues(LPRowID, "_TotalInc") = -JobGrid.CellValues(SRowID, "_TotalInc")
        JobChange(LPRowID, "^FP", False)

    End Sub

    ''' <summary>
    ''' Reflects a purchase order line on the job. A part not yet on the job is added. Buy-In parts
    ''' carry the PO link and are marked on order only for a purchase order ('P') with stock still
    ''' outstanding, e.g. Qty 5 with Received 3. Other part types are added without a PO, and an
    ''' existing row of another type is left untouched.
    ''' </summary>
    Public Sub PO_AddBuyIn(sid As Integer, pid As Integer, POID As Integer, LinkPOID As Integer, Qty As Double, Received As Double, POType As String, PartType As String)
        Dim RowID As Integer
        Dim PartRow As DataRow
        Dim RPOID As Integer
        Dim dt As DataTable = Nothing
        Dim d As String
        Dim mm As String = ""

        RowID = FindSidPid(sid, pid)
        If RowID = -1 Then
            If PartType = "Buy-In" Then
                AddPartToJobCard(sid, pid, Qty, (POType = "P") And Qty - Received > 0, POID, False, False)
            Else
                AddPartToJobCard(sid, pid, Qty, False, 0, False, False)
            End If
        Else
            If PartType = "Buy-In" Then
                RPOID = GetInteger(JobGrid.CellValues(RowID, "_POID"))

                'If POID already same on row, no futher checks needed
                If RPOID = POID Then
                    JobGrid.CellValues(RowID, "_OnOrder") = (POType = "P") And Qty - Received > 0
                    CheckPartStatus(RowID, False, 0)

                    JobChange(RowID, "Quantity", Qty)
                    Exit Sub
                End If

                ' Otherwise the row stays tied to its original PO, and its on-order status and
                ' quantity come from that PO's line for this part. The user is warned unless that
                ' PO is the one passed as LinkPOID. If the lookup fails, the row is left as it
                ' was.
                If MySQLQuickQuery("Select POType,Qty,Received FROM POs INNER JOIN POItems ON POs.POID = POItems.POID WHERE POs.POID = " & RPOID & " AND POItems.PartID = " & pid, dt, False) Then
                    PartRow = dt.Rows(0)

                    JobGrid.CellValues(RowID, "_OnOrder") = (PartRow.Item("POType") = "P") And (PartRow.Item("Qty") - PartRow.Item("Received") > 0)
                    CheckPartStatus(RowID, False, 0)

                    JobChange(RowID, "Quantity", PartRow.Item("Qty"))

                    ' POType codes only choose the wording of the warning; any other code leaves
                    ' that wording blank.
                    Select Case PartRow.Item("POType")
                        Case "B" : mm = "Bill"
                        Case "C" : mm = "Supplier credit"
                        Case "P" : mm = "Purchase order"
                    End Select

                    If RPOID <> LinkPOID Then
                        d = JobGrid.CellValues(RowID, "Description")
                        If Not GlobModule.IntCheckInProgress Then MyMsgBox("WARNING - The item:" & vbCrLf & vbCrLf & d & vbCrLf & vbCrLf & "has already been added to this job from another " & mm & "." & vbCrLf & "You may need to adjust the quantity to reflect this.", "Automation", False, "")
                    End If
                End If
                CleanupDT(dt)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reduces the part's quantity by a credited amount and removes the row once it reaches zero or
    ''' below, e.g. 3 less 1 leaves 2, while 3 less 3 removes it. With no row for the service and
    ''' part, nothing happens.
    ''' </summary>
    Public Sub PO_CreditBuyIn(ByVal sid As Integer, ByVal pid As Integer, ByVal POID As Integer, ByVal Q As Double)

        Dim RowID As Integer
        Dim CurQ As Double

        RowID = FindSidPid(sid, pid)

        If RowID <> -1 Then
            CurQ = GetDouble(JobGrid.CellValues(RowID, "Quantity"))

            CurQ = CurQ - Q

            If CurQ <= 0 Then
                RemoveJobItem(RowID)
            Else
                JobChange(RowID, "Quantity", CurQ)
            End If
        End If
    End Sub

    Public Sub PO_RemoveBuyins(ByVal POID As Integer)
        ' Walks backwards so removing a row does not shift the indices of rows not yet checked.
        For i As Integer = JobGrid.Rows.Count - 1 To 0 Step -1
            If GetInteger(JobGrid.CellValues(i, "_POID")) = POID Then
                RemoveJobItem(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Applies a retail price change to every grid row for part pid. Rows with a nonzero rate are
    ''' scaled by Ratio, e.g. 20.00 times 1.1 gives 22.00. Rows at zero rate are repriced from the
    ''' part's current level price instead, since scaling zero would leave them at zero.
    ''' </summary>
    Public Sub PC_UpdatePartRetail(ByVal pid As Integer, ByVal Ratio As Double)

        Dim CurRate As Decimal
        Dim CurQuantity As Double
        Dim PDT As DataTable = Nothing

        With JobGrid
            For i As Integer = 0 To .Rows.Count - 1
                If GetInteger(.CellValues(i, "_PartID")) = pid Then

                    CurRate = GetCurrency(.CellValues(i, "Rate"))

                    If CurRate = 0 Then

                        If MySQLQuickQuery("Select TaxIncluded,Price1,Price2,Price3,Price4 from Parts WHERE PartID = " & pid, PDT, False) Then

                            With PDT.Rows(0)
                                Dim UsePM As Integer = GetInteger(PPParts.Text)

                                If UsePM = 0 Then UsePM = 1
                                CurRate = MyRound(CType(.Item("Price" & CStr(UsePM)), Decimal))

                                ' Tax-inclusive parts are set through the inclusive total, level
                                ' price times quantity, e.g. 11.50 at Qty 2 gives 23.00; other
                                ' parts are set through the rate.
                                If CBool(.Item("TaxIncluded")) Then
                                    CurQuantity = GetDouble(JobGrid.CellValues(i, "Quantity"))
                                    CurRate = CType(CurRate * CurQuantity, Decimal)
                                    JobChange(i, "Total (Inc.)", CurRate)
                                Else
                                    JobChange(i, "Rate", CurRate)
                                End If

                            End With
                        End If

                    Else
                        CurRate = CType(CurRate * Ratio, Decimal)
                        JobChange(i, "Rate", CurRate)

                    End If

                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' True only while SaveJob_ is running.
    ''' </summary>
    Dim gg As Boolean

    ''' <summary>
    ''' A call that arrives while a save is still running returns False without saving; otherwise
    ''' this returns SaveJob_'s result.
    ''' </summary>
    Public Function SaveJob(ByVal op As String, Optional reopen As Boolean = False) As Boolean
        SaveJob = False
        If Not gg Then
            gg = True
            SaveJob = SaveJob_(op, reopen)
            gg = False
        End If
    End Function
End Class
