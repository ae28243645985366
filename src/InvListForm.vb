' Lists stock parts in a grid, filtered by an optional category and a stock-condition dropdown.
' CalcInvWhere builds the SQL filter from those controls and caches it in WhereClause, and
' RefreshInvGrid queries the joined part tables with it and formats the grid. The grid reloads on
' form load, on stock-related events from MyEvent, and from DoFormTimer when the rebuilt filter
' differs from the cached one. FormReady blocks any reload until Load has finished setting up the
' controls.
Imports System.ComponentModel
Imports Automation.Glob
Imports TenTec.Windows.iGridLib

Public Class InvListForm

    ''' <summary>
    ''' Last filter built by CalcInvWhere, kept so a rebuilt filter can be compared with it and
    ''' unchanged filters skip a reload.
    ''' </summary>
    Private WhereClause As String = ""

    Private Sub InvListForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' RefreshInvGrid does nothing while FormReady is False, so no query runs until setup is
        ' finished.
        FormReady = False
        BigForm(Me)
        TypeCombo.SelectedIndex = 0

        FormReady = True
        RefreshInvGrid()
        BeginFormTimer(1000)
    End Sub

    Private Sub SelectCategoryBut_Click(sender As Object, e As EventArgs) Handles SelectCategoryBut.Click
        ' Offers only categories whose AppliesTo is Parts, starting from the current CategoryID;
        ' the choice comes back through MyEvent as "Category".
        DoPicklist(PicklistModule.PickMode.PM_Categories, False, "AppliesTo = 'Parts'", FormID, GetInteger(CategoryID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub PartsBut_Click(sender As Object, e As EventArgs) Handles PartsBut.Click
        MainOption("parts && inventory utility")
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Close()
    End Sub

    Public Overrides Sub DoFormTimer()
        ' Reloads only when the filter text has changed.
        If CalcInvWhere() Then RefreshInvGrid()
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what
            ' These events can change quantities, allocations or orders, so the grid is reloaded
            ' unconditionally.
            Case "Receipt Update", "Job Close Update", "Job Update"
                RefreshInvGrid()
            Case "Category"
                ' Only the category boxes are updated here; the grid reloads on a later timer tick
                ' if RestrictCategory is checked.
                Dim CatID As Integer = GetInteger(id)
                CategoryID.Text = CatID.ToString
                Category.Text = GetCategory(CatID, False)
        End Select
    End Sub


    Private Sub PickGrid_Click(sender As Object, e As EventArgs) Handles PickGrid.Click

    End Sub

    Private Sub PickGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles PickGrid.CellDoubleClick
        DoEdit()
    End Sub

    Private Sub EditBut_Click(sender As Object, e As EventArgs) Handles EditBut.Click
        DoEdit()
    End Sub

    Private Sub DoEdit()
        If PickGrid.CurRow IsNot Nothing Then
            ' Column 0 holds PartID because every SELECT in RefreshInvGrid lists it first.
            Dim ID As Integer = CType(PickGrid.CellValues(PickGrid.CurRow.Index, 0), Integer)
            If ValidID(ID) Then
                DoPartDetails(ID, "")
            End If
        End If
    End Sub

    Private Sub PricingBut_Click(sender As Object, e As EventArgs) Handles PricingBut.Click
        MainOption("pricing utility")
    End Sub

    Public Sub SetupInvGrid()
    End Sub

    Private Sub NewBut_Click(sender As Object, e As EventArgs) Handles NewBut.Click
        DoPartDetails(0, "Inventory")
    End Sub


    Public Sub RefreshInvGrid()

        If FormReady Then
            ' Brings WhereClause up to date; its return value is ignored because this method
            ' reloads whether or not the filter changed.
            CalcInvWhere()

            WaitOn()
            PickGrid.BeginUpdate()
            PickGrid.Rows.Clear()

            Dim SQL As String
            ' With APD set, the Organisation value chooses between four and three tax-inclusive
            ' price columns; without APD, Price1 fills Price Ex, Tax and Price Inc.
            If APD Then
                If Organisation = "Zalveno" Then
                    SQL = "SELECT PartID, FullCategory AS `Category`, PartNumber AS `Part Number`, Part, Location, PartType as `Type`, Quantity AS `On Hand`, TotalValue as `Total Value`, MinimumStock AS `Min`, Allocated AS `Alloc`, OnOrder AS `Order`, Price1 AS `Retail Inc`, Price2 AS `Whsale Inc`, Price3 AS `Trade Inc`, Price4 AS `RRP Inc`, Rate AS `_Rate`, TaxIncluded AS `_TaxIncluded` FROM ((Parts LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID) LEFT JOIN TaxCodes ON Parts.TaxCodeID = TaxCodes.TaxCodeID) LEFT JOIN Locations ON Parts.LocationID = Locations.LocationID"
                Else
                    SQL = "SELECT PartID, FullCategory AS `Category`, PartNumber AS `Part Number`, Part, Location, PartType as `Type`, Quantity AS `On Hand`, TotalValue as `Total Value`, MinimumStock AS `Min`, Allocated AS `Alloc`, OnOrder AS `Order`, Price1 AS `Retail Inc`, Price2 AS `Whsale Inc`, Price3 AS `Trade Inc`, Rate AS `_Rate`, TaxIncluded AS `_TaxIncluded` FROM ((Parts LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID) LEFT JOIN TaxCodes ON Parts.TaxCodeID = TaxCodes.TaxCodeID) LEFT JOIN Locations ON Parts.LocationID = Locations.LocationID"
                End If
            Else
                SQL = "SELECT PartID, FullCategory AS `Category`, PartNumber AS `Part Number`, Part, PartType as `Type`, Location, Quantity AS `On Hand`, TotalValue as `Total Value`, MinimumStock AS `Min`, Allocated AS `Alloc`, OnOrder AS `Order`, Price1 AS `Price Ex`, Price1 AS `Tax`, Price1 AS `Price Inc`,Rate AS `_Rate`,TaxIncluded AS `_TaxIncluded` FROM ((Parts LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID) LEFT JOIN TaxCodes ON Parts.TaxCodeID = TaxCodes.TaxCodeID) LEFT JOIN Locations ON Parts.LocationID = Locations.LocationID"
            End If
            ' WhereClause is appended straight after the last join, so it must carry its own
            ' leading space and WHERE keyword.
            SQL &= WhereClause & " ORDER BY FullCategory,PartNumber,Part"

            Dim Data As DataTable = MySQLGetDataTable(SQL, False)

            ' If the query returns Nothing the grid stays empty, but EndUpdate and WaitOff still
            ' run.
            If Data IsNot Nothing Then
                PicklistCalcData(PicklistModule.PickMode.PM_Parts, Data, False)
                PickGrid.FillWithData(Data)
                Grid_SetColTypes(PicklistModule.PickMode.PM_Parts, Data, PickGrid, False)
                Grid_ColSizes(PickGrid)
                Grid_Format(PicklistModule.PickMode.PM_Parts, PickGrid)

                PickGrid.AutoResizeCols = True
            End If
            PickGrid.EndUpdate()
            WaitOff()
        End If

    End Sub

    Private Function CalcInvWhere() As Boolean
        Dim NewWhere As String = ""

        ' CategoryID.Text is put into the SQL only after ValidID accepts it.
        If RestrictCategory.Checked And ValidID(CategoryID.Text) Then
            AddWhereClause(NewWhere, "Parts.CategoryID = " & CategoryID.Text)
        End If

        Dim TypeClause As String = ""
        ' Index 0 or any index not listed leaves TypeClause empty, so no stock-condition filter is
        ' added; for example index 2 keeps only parts with Allocated > 0.
        Select Case TypeCombo.SelectedIndex
            Case 1
                TypeClause = "Quantity < MinimumStock"

            Case 2
                TypeClause = "Allocated > 0"

            Case 3
                TypeClause = "OnOrder > 0"

            Case 4
                TypeClause = "Quantity <> 0"

            Case 5
                TypeClause = "PartType = 'Buy-In'"
        End Select
        AddWhereClause(NewWhere, TypeClause)
        ' Always applied, so index 5 shows only Buy-In parts with a non-zero quantity, never every
        ' Buy-In part.
        AddWhereClause(NewWhere, "(PartType = 'Inventory' OR (PartType = 'Buy-In' AND Quantity <> 0))")

        AddWhereClause(NewWhere, "Parts.Hidden = False")

        ' A plain text comparison, so any change in the clause text counts as a new filter.
        If NewWhere <> WhereClause Then
            WhereClause = NewWhere
            Return True
        Else
            Return False
        End If


    End Function

    Private Sub StocktakeBut_Click(sender As Object, e As EventArgs) Handles StocktakeBut.Click
        MainOption("stock take")
    End Sub

    Private Sub PickGrid_KeyDown(sender As Object, e As KeyEventArgs) Handles PickGrid.KeyDown

    End Sub

    Private Sub PickGrid_TextBoxKeyDown(sender As Object, e As iGTextBoxKeyDownEventArgs) Handles PickGrid.TextBoxKeyDown
    End Sub
End Class
