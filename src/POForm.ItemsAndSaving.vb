' Manages the item grid of a purchase document (bill, supplier credit or purchase order): it loads
' stored item rows into POGrid, recalculates a row's amounts when a cell is edited, adds parts,
' and writes every row back to the database. The first POGrid columns mirror the POItems table
' column for column, and LoadPOItem and SavePOItem both copy by that position; the display columns
' after them are matched by header text. Saving deletes all items for the POID and re-inserts one
' row per grid row in a single batch, then reads back the new POItemIDs and matches them to grid
' rows by PartID before saving notes. Adding a part briefly inserts a POItems record to get its
' defaults, loads it into the grid, and deletes it again, so nothing is kept until SavePO runs.
' The file also handles switching between document types, choosing a supplier and refusing edits
' when payments are reconciled.
Imports Automation.Glob
Partial Public Class POForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' Appends one grid row built from a POItems record. The first N grid columns, where N is the
    ''' record's column count, take its fields by position, so the grid's leading column order must
    ''' match POItems. The display columns after them are filled by header text from a Parts lookup
    ''' and from the record itself.
    ''' </summary>
    Public Sub LoadPOItem(PIRS As DataRow)

        Dim QRS As DataTable = Nothing
        Dim ItemName As String
        Dim ItemDesc As String
        Dim ItemType As String
        Dim ItemPU As Double

        Dim LocationName As String = ""
        Dim TaxCodeName As String = ""
        Dim ServiceName As String = ""

        POGrid.Rows.Add()
        Dim R As Integer = POGrid.Rows.Count - 1

        For co = 0 To PIRS.Table.Columns.Count - 1
            POGrid.Cells(R, co).Value = PIRS(co)
        Next

        ' The LEFT JOIN keeps a part that has no location, and the null Location is skipped below.
        ' A part ID with no Parts row takes the Else branch.
        If MySQLQuickQuery("Select PartNumber,Part,PartType,PurchaseUnits,Location FROM Parts LEFT JOIN Locations ON Parts.LocationID = Locations.LocationID WHERE PartID = " & PIRS("PartID"), QRS, False) Then
            ItemName = QRS.Rows(0)("PartNumber")
            ItemDesc = QRS.Rows(0)("Part")
            ItemType = QRS.Rows(0)("PartType")
            ItemPU = QRS.Rows(0)("PurchaseUnits")

            If Not IsDBNull(QRS.Rows(0)("Location")) Then LocationName = QRS.Rows(0)("Location")
        Else
            ' ItemPU keeps its default of 0 here. Type "?" falls to Case Else below, so the job
            ' tick becomes -1.
            ItemName = "  ?"
            ItemDesc = "  ?"
            ItemType = "?"
        End If

        CleanupDT(QRS)

        TaxCodeName = GetTaxCode(PIRS("TaxCodeID"), False)
        ServiceName = UtilModule.GetService(PIRS("ServiceID"))

        ' Starts at the first column after the positional data columns, so only display columns
        ' are matched by header.
        For C = PIRS.Table.Columns.Count To POGrid.Cols.Count - 1

            Select Case POGrid.Cols(C).Text
                Case "Item" : POGrid.Cells(R, C).Value = ItemName
                Case "Description" : POGrid.Cells(R, C).Value = ItemDesc
                Case "Type" : POGrid.Cells(R, C).Value = ItemType
                Case "Purchase units" : POGrid.Cells(R, C).Value = ItemPU
                Case "Quantity" : POGrid.Cells(R, C).Value = PIRS("Qty")
                Case "Received" : POGrid.Cells(R, C).Value = PIRS("Received")
                ' For example, Qty 10 and Received 4 give Outstanding 6.
                Case "Outstanding" : POGrid.Cells(R, C).Value = PIRS("Qty") - PIRS("Received")
                Case "Rate" : POGrid.Cells(R, C).Value = PIRS("UnitPrice")
                Case "Total (Ex.)" : POGrid.Cells(R, C).Value = PIRS("TotalEx")
                Case "Tax code" : POGrid.Cells(R, C).Value = TaxCodeName
                Case "Tax amt" : POGrid.Cells(R, C).Value = PIRS("TaxAmt")
                Case "Total (Inc.)" : POGrid.Cells(R, C).Value = PIRS("TotalInc")
                Case "Job"
                    LoadJob(PIRS("JobID"))
                    POGrid.Cells(R, C).Value = PIRS("JobID")
                Case "Service" : POGrid.Cells(R, C).Value = ServiceName
                Case "Location" : POGrid.Cells(R, C).Value = LocationName
            End Select

        Next

        ' Add the note
        If MySQLQuickQuery("Select * from POItemText WHERE POID = " & PIRS("POID") & " AND POItemID = " & PIRS("POItemID"), QRS, False) Then
            ' Only the first matching note row is used. It is kept in a hidden column, which
            ' SavePOItemText reads later.
            POGrid.CellValues(R, "_POItemText") = QRS.Rows(0)("POItemText")
            ShowNote(POGrid, R, "...", True, 0)
        End If

        CleanupDT(QRS)

        ' Only Buy-In and Inventory parts get a job tick: 1 when the record has a valid JobID, 0
        ' when it does not. Every other type, including "?", gets -1.
        Select Case ItemType
            Case "Buy-In", "Inventory"
                If ValidID(PIRS("JobID")) Then
                    SetJobTick(R, 1, False)
                Else
                    SetJobTick(R, 0, False)
                End If
            Case Else
                SetJobTick(R, -1, False)
        End Select

    End Sub

    ''' <summary>
    ''' Recalculates row R after display column cname is edited to newval. Job and Service edits
    ''' only store the ID and return without touching any amount. For every other column the current
    ''' amounts are read from the hidden underscore columns. Only the values tied to the edited
    ''' column are recomputed. Both the hidden and display cells are then rewritten, and POFigures
    ''' is called.
    ''' </summary>
    Public Sub POChange(R As Integer, cname As String, newval As Object, Optional canthave As Boolean = False)

        If cname = "Job" Then
            POGrid.Cells(R, "_JobID").Value = GetInteger(newval)
            SetJobTick(R, 1, False)
            Exit Sub
        ElseIf cname = "Service" Then
            POGrid.Cells(R, "_ServiceID").Value = GetInteger(newval)
            Exit Sub
        End If

        Dim OldQty As Double, OldUnitPrice As Decimal, OldTotalEx As Decimal
        Dim OldTaxRate As Double
        Dim OldTaxAmt As Decimal, OldTotalInc As Decimal
        Dim OldReceived As Double
        Dim OldOutstanding As Double
        Dim Qty As Double, UnitPrice As Decimal, TotalEx As Decimal
        Dim TaxRate As Double
        Dim TaxAmt As Decimal, TotalInc As Decimal
        Dim Received As Double
        Dim Outstanding As Double
        Dim TaxCodeName As String = ""

        ' The hidden columns hold the working numbers; the display cells are overwritten from them
        ' at the end.
        OldQty = POGrid.Cells(R, "_Qty").Value
        OldReceived = POGrid.Cells(R, "_Received").Value
        OldOutstanding = OldQty - OldReceived
        OldUnitPrice = POGrid.Cells(R, "_UnitPrice").Value
        OldTotalEx = POGrid.Cells(R, "_TotalEx").Value
        OldTaxRate = POGrid.Cells(R, "_TaxRate").Value
        OldTaxAmt = POGrid.Cells(R, "_TaxAmt").Value
        OldTotalInc = POGrid.Cells(R, "_TotalInc").Value

        'Load all amounts from grid
        Qty = OldQty
        Received = OldReceived
        UnitPrice = OldUnitPrice
        TotalEx = OldTotalEx
        TaxRate = OldTaxRate
        TaxAmt = OldTaxAmt
        TotalInc = OldTotalInc
        Outstanding = Qty - Received

        Select Case cname

            Case "Quantity" '  can do qty, unit price and tax rate
                Qty = GetDouble(newval)
                ' Example: Qty 3 at UnitPrice 12.50 gives TotalEx 37.50. With TaxRate 0.15, TaxAmt
                ' is MyRound(5.625), and TotalInc is 37.50 plus that amount.
                TotalEx = MyRound(Qty * UnitPrice)
                ' Which is changing; TotalEx or TaxAmt ?
                TaxAmt = MyRound(TotalEx * TaxRate)
                TotalInc = TotalEx + TaxAmt

            Case "Rate" '  can do qty, unit price and tax rate
                UnitPrice = GetCurrency(newval)
                TotalEx = MyRound(Qty * UnitPrice)
                ' Which is changing; TotalEx or TaxAmt ?
                TaxAmt = MyRound(TotalEx * TaxRate)
                TotalInc = TotalEx + TaxAmt

            ' The total is fixed and the unit price is derived from it. A zero quantity sets the
            ' price to 0 rather than dividing by zero.
            Case "Total (Ex.)" ' lock it, lock tax rate, change qty
                TotalEx = MyRound(GetCurrency(newval)) ' lock it
                TaxAmt = MyRound(TotalEx * TaxRate) ' lock tax rate
                TotalInc = TotalEx + TaxAmt
                If Qty = 0 Then
                    UnitPrice = 0
                Else
                    UnitPrice = MyRound(TotalEx / Qty) ' change qty
                End If

            Case "Tax code" ' locks qty, unit price and taxex. Can only set tax rate
                Dim FoundIt As Boolean = False
                ' Compares newval's text against every tax code, so the last match sets the rate
                ' and ID. An unmatched code clears the rate and stores TaxCodeID 0.
                For Each TCI In TaxCodeInfo
                    If TCI.TaxCode = newval.ToString Then
                        FoundIt = True
                        TaxRate = TCI.Rate
                        TaxCodeName = TCI.TaxCode
                        POGrid.Cells(R, "_TaxCodeID").Value = TCI.TaxCodeID
                    End If
                Next
                If Not FoundIt Then
                    TaxRate = 0.0
                    TaxCodeName = ""
                    POGrid.Cells(R, "_TaxCodeID").Value = 0
                End If
                TaxAmt = MyRound(TotalEx * TaxRate)
                TotalInc = TotalEx + TaxAmt
                POGrid.Cells(R, "Tax Code").Value = TaxCodeName

            ' TaxRate is left unchanged, so a later Quantity, Rate or Total (Ex.) edit recomputes
            ' TaxAmt from the rate and replaces this typed amount.
            Case "Tax amt" ' locks total (ex.)
                TaxAmt = MyRound(GetCurrency(newval))
                TotalInc = TotalEx + TaxAmt

            Case "Total (Inc.)" ' locks tax rate, change qty & total ex
                TotalInc = MyRound(GetCurrency(newval))  ' locks tax rate
                ' Takes the tax out of an inclusive total. Example: TotalInc 115 at rate 0.15
                ' gives 115/1.15 = 100, so TaxAmt is 15 and TotalEx is 100. With Qty 4, UnitPrice
                ' becomes 25.
                TaxAmt = MyRound(TotalInc - TotalInc / (TaxRate + 1))
                TotalEx = TotalInc - TaxAmt
                If Qty = 0 Then
                    UnitPrice = 0 ' change qty
                Else
                    UnitPrice = MyRound(TotalEx / Qty)
                End If

        End Select

        ' Received is never edited here, so Outstanding changes only when Qty changes.
        Outstanding = Qty - Received

        ' Display
        POGrid.Cells(R, "_Qty").Value = Qty
        POGrid.Cells(R, "_UnitPrice").Value = UnitPrice
        POGrid.Cells(R, "_TotalEx").Value = TotalEx
        POGrid.Cells(R, "_TaxRate").Value = TaxRate
        POGrid.Cells(R, "_TaxAmt").Value = TaxAmt
        POGrid.Cells(R, "_TotalInc").Value = TotalInc

        POGrid.Cells(R, "Quantity").Value = Qty
        POGrid.Cells(R, "Outstanding").Value = Outstanding
        POGrid.Cells(R, "Rate").Value = UnitPrice
        POGrid.Cells(R, "Total (Ex.)").Value = TotalEx
        POGrid.Cells(R, "Tax Amt").Value = TaxAmt
        POGrid.Cells(R, "Total (Inc.)").Value = TotalInc

        HaveGridChanges = True

        ' Called after every amount edit, but not on the Job and Service paths that exit early.
        POFigures()

    End Sub

    ''' <summary>
    ''' Saves the whole item list by replacing it. All statements go into one batch that starts by
    ''' deleting every item for this POID and ends with the inserts, and the batch is run in a
    ''' single MySQLExecute call. WipeTrans is passed to each row so TransID1 and TransID2 are saved
    ''' as 0.
    ''' </summary>
    Public Function SavePO(Optional WipeTrans As Boolean = False) As Boolean

        Dim NewPID As Integer
        Dim ApplySQL As String = ""
        Dim RS2 As DataTable = Nothing

        NewPID = GetInteger(POID.Text)
        If Not ValidID(NewPID) Then
            MyMsgBox("Invalid POID.", "Automation", False, "")
            Return False
        End If

        ' Wipe out the purchase order items
        AddToBatchSQL("DELETE FROM POItems WHERE POID = " & NewPID, ApplySQL, False, False)

        ' Save the various items
        For HR = 0 To POGrid.Rows.Count - 1
            SavePOItem(NewPID, HR, ApplySQL, WipeTrans)
        Next

        ' Write into the DB
        If ApplySQL <> "" Then
            ' A result of -1 is treated as failure, and the POItemIDs and notes are then left
            ' unset.
            If MySQLExecute(ApplySQL, False, "Save items for PO " & NewPID, False) = -1 Then Return False
        End If

        ' Set up the POItemIDs
        If MySQLQuickQuery("Select POItemID,PartID FROM POItems WHERE POID = " & NewPID & " ORDER BY POItemID", RS2, False) Then
            Dim Used(POGrid.Rows.Count - 1) As Boolean
            For RR = 0 To RS2.Rows.Count - 1
                Dim Found As Boolean = False
                For HR = 0 To POGrid.Rows.Count - 1
                    ' Match on partid
                    If Not Used(HR) AndAlso CInt(POGrid.Cells(HR, "_PartID").Value) = RS2.Rows(RR)("PartID") Then
                        Found = True
                        Used(HR) = True
                        POGrid.Cells(HR, "_POItemID").Value = RS2.Rows(RR)("POItemID")
                        Exit For
                    End If
                Next
                If Not Found Then
                    MyMsgBox("Unable to find PO Item.", "Automation", False, "")
                    Return False
                End If
            Next
        Else
            MyMsgBox("Unable to find PO Items.", "Automation", False, "")
            Return False
        End If
        ' SavePOItemText runs only after each grid row has its new _POItemID, because notes are
        ' keyed by POID and POItemID (see the lookup in LoadPOItem).
        CleanupDT(RS2)

        ' Save POItems text
        SavePOItemText()

        Return True

    End Function

    ''' <summary>
    ''' Builds an insert for grid row R. POItems column co takes the value of grid cell (R, co),
    ''' which relies on the same positional layout as LoadPOItem. POItemID is skipped, and POID is
    ''' overridden by the argument. The statement goes into the ApplySQL batch rather than being run
    ''' here.
    ''' </summary>
    Private Sub SavePOItem(POID As Integer, R As Integer, ByRef ApplySQL As String, Optional WipeTrans As Boolean = False)

        Dim PI As New MyRSClass
        Dim ColName As String
        Dim PartID As Integer

        ' The query is used to get a POItems row shape for AddNew.
        PI.DoQuery("POItems", "", "", False, True, False)
        PI.AddNew()
        For co = 0 To PI.DT.Columns.Count - 1
            ' Lower-cases each column name so the Select Case matches regardless of the database's
            ' casing.
            ColName = LCase(PI.DT.Columns(co).ColumnName)
            Select Case ColName
                Case LCase("POItemID") ' Ignore already done, fix after
                Case LCase("POID")
                    PI(ColName) = POID
                Case Else
                    PI(ColName) = POGrid.Cells(R, co).Value
                    ' With WipeTrans set, the transaction links copied from the grid are replaced
                    ' by 0.
                    If (ColName = LCase("TransID1") Or ColName = LCase("TransID2")) And WipeTrans = True Then
                        PI(ColName) = 0
                    End If
            End Select
        Next
        PI.Update(False, ApplySQL)
        CleanupMyRS(PI)

        ' Set as not hidden
        PartID = POGrid.Cells(R, "_PartID").Value
        ' Any saved part that is still marked Hidden is unhidden in the same batch.
        If ValidID(PartID) Then
            AddToBatchSQL("UPDATE Parts SET Hidden = False WHERE Hidden = True AND PartID = " & PartID, ApplySQL, False, False)
        End If

    End Sub

    ''' <summary>
    ''' Returns the first grid row whose _PartID equals pid. An invalid pid returns 0, and a valid
    ''' pid with no matching row returns PidNotFound.
    ''' </summary>
    Public Function FindPid(pid As Integer) As Integer

        If Not ValidID(pid) Then Return 0

        For hr = 0 To POGrid.Rows.Count - 1
            If POGrid.Cells(hr, "_PartID").Value = pid Then Return hr
        Next
        Return PidNotFound

    End Function

    Public Function AddCredit(pid As Integer, Optional StartingQ As Double = 1) As Boolean

        ' Always adds a new row (addto is False), linked to the job and service in the link
        ' fields. POFigures runs only when the add succeeds.
        If AddPartToPO(pid, StartingQ, False, LinkJobID.Text, LinkServiceID.Text) Then
            POFigures()
            Return True
        End If
        Return False

    End Function

    Public Function AutoAddPartToPO(pid As Integer, Optional Q As Double = 1) As Boolean

        Dim ok As Boolean

        ' Unlike AddCredit, POFigures runs even when the add fails.
        ok = AddPartToPO(pid, Q, False)
        POFigures()
        Return ok

    End Function

    ''' <summary>
    ''' With addto set, a part already in the grid has its quantity raised by 1 (not by StartingQ)
    ''' through POChange, so its amounts are recalculated. Otherwise a POItems record is built from
    ''' the part's cost and tax-code defaults, written, read back into the grid and deleted.
    ''' </summary>
    Private Function AddPartToPO(pid As Integer, Optional StartingQ As Double = 1, Optional addto As Boolean = False, Optional jid As Integer = 0, Optional sid As Integer = 0) As Boolean

        Dim PIRS As DataTable = Nothing
        Dim ITS As DataTable = Nothing
        Dim PONewRow As Integer

        ' See if we want to double up and it is already in the PO
        If addto Then
            Dim R As Integer,
                Quant As Double
            R = FindPid(pid)
            If R <> PidNotFound Then
                Quant = GetDouble(POGrid.Cells(R, "Quantity").Value)
                Quant += 1
                POChange(R, "Quantity", Quant)
                Return True
            End If
        End If

        ' Get the basic PO rates etc
        ' Only data that cannot be edited on the screen is kept in the Parts table.
        ' Data which can be edited is stored in the PO / PO Items tables.
        If MySQLQuickQuery("Select * from Parts LEFT JOIN TaxCodes ON Parts.TaxCodeID = TaxCodes.TaxCodeID WHERE PartID = " & pid, ITS, False) Then

            WaitOn()

            Dim PO As New MyRSClass
            PO.DoQuery("POItems", "", "", False, True, False)
            PO.AddNew()
            PO("PartID") = pid
            PO("Qty") = StartingQ
            PO("UnitPrice") = ITS.Rows(0)("Cost")
            ' Example: Cost 12.50 with StartingQ 2 gives TotalEx 25.00.
            PO("TotalEx") = MyRound(PO("UnitPrice") * PO("Qty"))
            PO("TaxCodeID") = ITS.Rows(0)("TaxCodeID")
            ' When the LEFT JOIN finds no tax code, Rate is null and TaxRate keeps the new row's
            ' default.
            If Not IsDBNull(ITS.Rows(0)("Rate")) Then PO("TaxRate") = ITS.Rows(0)("Rate")
            PO("TaxAmt") = MyRound(PO("TotalEx") * PO("TaxRate"))
            PO("TotalInc") = PO("TotalEx") + PO("TaxAmt")
            ' With TaxIncluded set, the computed total is treated as inclusive. The tax is taken
            ' out of it, and TotalEx and the unit price are derived from what remains, with the
            ' same zero-quantity guard as POChange.
            If GetBoolean(ITS.Rows(0)("TaxIncluded")) Then
                ' If the rate specified was Tax Included
                ' then need to change the columns to reflect this
                ' TaxIncluded shouldn't be anything other than zero in the Item table
                PO("TotalInc") = PO("TotalEx")
                PO("TaxAmt") = CalcTaxAmt(PO("TotalInc"), PO("TaxRate"))
                PO("TotalEx") = PO("TotalInc") - PO("TaxAmt")
                If PO("Qty") = 0 Then
                    PO("UnitPrice") = 0
                Else
                    PO("UnitPrice") = MyRound(PO("TotalEx") / PO("Qty"))
                End If
            End If
            If ValidID(jid) Then
                ' A job is linked only when it is valid and not closed. The service is linked only
                ' together with the job.
                If Not JobClosed(jid) Then
                    PO("JobID") = jid
                    PO("ServiceID") = sid
                End If
            End If
            ' The record is written immediately so PO.ID gives the new POItemID. Every exit after
            ' WaitOn calls WaitOff.
            If PO.Update(False, "n/a") Then
                PONewRow = PO.ID
            Else
                WaitOff()
                Return False
            End If
            CleanupMyRS(PO)

            ' Load it into the grid
            If MySQLQuickQuery("Select * FROM POItems WHERE POItemID = " & PONewRow, PIRS, False) Then
                LoadPOItem(PIRS.Rows(0))
                CleanupDT(PIRS)
                ' Do an execute here because we will lock the date entry otherwise
                MySQLExecute("DELETE FROM POItems WHERE POItemID = " & PONewRow, False, "", False)
                WaitOff()
                Return True
            Else
                WaitOff()
                Return False
            End If

        Else
            MyMsgBox("Unable to find part record.", "Automation", False, "")
            Return False
        End If

    End Function

    ''' <summary>
    ''' Runs on each activation. The button shows when either feature is enabled. When neither is
    ''' enabled, the image and text are left as they were.
    ''' </summary>
    Private Sub ShowNavPro() Handles Me.Activated

        NavBut.Visible = NavEnable Or PROEnable

        If NavEnable And PROEnable Then
            NavBut.Image = My.Resources.ImageResource.nav_pro_combo
            NavBut.Text = "Nav/PRO"
        ElseIf NavEnable And Not PROEnable Then
            NavBut.Image = My.Resources.ImageResource.navigator_icon
            NavBut.Text = "Navigator"
        ElseIf PROEnable And Not NavEnable Then
            NavBut.Image = My.Resources.ImageResource.prolink_icon
            NavBut.Text = "PROLink"
        End If

    End Sub

    Public Sub InitPO()

        POGrid.Rows.Clear()

    End Sub

    ''' <summary>
    ''' Decides whether switching the document type may go ahead: True allows it, and False keeps
    ''' the old type. Switching between identical types, or on a document without a valid POID, is
    ''' allowed without asking. Otherwise Ask123 offers Cancel (0), Convert (1) or Copy (2), and any
    ''' other answer returns False without resetting the type option.
    ''' </summary>
    Public Function CheckPOChange(FromWhat As String,
                                  ToWhat As String) As Boolean
        Dim mess As String
        Dim FromWhatS As String,
            ToWhatS As String,
            Typ As String

        If FromWhat = ToWhat Then Return True

        FromWhatS = GetPOString(FromWhat)

        If Not ValidID(POID.Text) Then Return True
        ' An existing one

        ToWhatS = GetPOString(ToWhat)

        Typ = "Change " & FromWhatS

        mess = "What do you want to do with this " & FromWhatS & "?" & vbCrLf & vbCrLf
        mess &= "Cancel:  Do not change it." & vbCrLf & vbCrLf
        mess &= "Convert: Change it into a " & ToWhatS & "." & vbCrLf & vbCrLf
        mess &= "Copy:    Copy it into a new " & ToWhatS & "."

        Select Case Ask123(mess, Typ, False)

            Case 0
                ' Cancel reselects the original type's option button.
                SetBackTo(FromWhat)
                Return False

            Case 1

                If FromWhatS = "Purchase order" And PORef.Text <> "" Then
                    If Comments.Text <> "" Then Comments.Text &= vbCrLf
                    Comments.Text &= "Converted from Purchase Order " & PORef.Text
                End If
                ' Convert keeps POID, so the next save overwrites the same document under its new
                ' type, with a new date and an empty reference.
                PODate.Text = Date.Now.ToString("dd/MM/yy")
                PORef.Text = ""
                Sent.Checked = False
                If ToWhatS = "Bill" Then UpdateParts.Checked = True
                Return True

            Case 2

                If FromWhatS = "Purchase order" Then
                    If PORef.Text <> "" Then
                        If Comments.Text <> "" Then Comments.Text &= vbCrLf
                        Comments.Text &= "Copied from Purchase Order " & PORef.Text
                    End If
                    If ToWhatS = "Bill" Then
                        LinkPOID.Text = POID.Text
                        ' Runs backwards because RemoveAt shifts the rows below it. Lines with
                        ' zero quantity or nothing outstanding are dropped. The others are cut to
                        ' their outstanding quantity: Qty 10 with Outstanding 6 becomes Quantity 6
                        ' through POChange, which recomputes the totals.
                        For R = POGrid.Rows.Count - 1 To 0 Step -1
                            POGrid.CellValues(R, "_Received") = 0
                            Dim q As Double = GetDouble(POGrid.CellValues(R, "_Qty"))
                            Dim os As Double = GetDouble(POGrid.CellValues(R, "Outstanding"))
                            If q = 0 Or os = 0 Then
                                POGrid.Rows.RemoveAt(R)
                            Else
                                q = GetDouble(POGrid.CellValues(R, "_Qty"))
                                If os <> q Then POChange(R, "Quantity", os)
                            End If
                        Next
                        POFigures()
                    End If
                End If
                PODate.Text = Date.Now.ToString("dd/MM/yy")
                PORef.Text = ""
                Sent.Checked = False
                ' Clearing POID makes the next save create a new document instead of replacing the
                ' original.
                POID.Text = ""
                If ToWhatS = "Bill" Then UpdateParts.Checked = True
                Return True

            Case Else

                Return False

        End Select

    End Function

    ''' <summary>
    ''' Accepts either the one-letter code or the full type name. Any other value leaves the options
    ''' as they are.
    ''' </summary>
    Public Sub SetBackTo(what As String)

        Select Case what

            Case "B", "Bill" : TypeOption0.Checked = True
            Case "C", "Supplier credit" : TypeOption1.Checked = True
            Case "P", "Purchase order" : TypeOption2.Checked = True

        End Select

    End Sub

    Public Sub ChooseSupplier(Optional sid As Integer = 0)

        ' A valid sid is applied directly. Otherwise the supplier picklist opens with the current
        ' SupplierID.
        If ValidID(sid) Then
            SetPOSupplier(sid)
            Exit Sub
        End If

        DoPicklist(PickMode.PM_Suppliers, False, "", FormID, GetInteger(SupplierID.Text), "", 0, False, False, False, Nothing)

    End Sub

    ''' <summary>
    ''' Returns True (blocked) only when FindPaymentStatus reports 2 for this POID, after showing a
    ''' message. Other status values, and documents without a valid POID, return False.
    ''' </summary>
    Public Function CheckPOStatus() As Boolean

        Dim TransFound As Integer

        If Not ValidID(POID.Text) Then Return False

        ' We could have a PO that is in the PO table but it hasn't been converted
        ' into a bill or purchase

        TransFound = FindPaymentStatus("POID", GetInteger(POID.Text))

        If TransFound = 2 Then ' Reconciled
            MyMsgBox("This " & WhatIsItLabel.Text & " has reconciled payments allocated To it. It cannot be modified.", "Automation", False, "")
            Return True
        End If

        Return False

    End Function

End Class
