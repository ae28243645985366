' Prepares the purchase-order form and keeps each grid row's job and service link consistent.
' PrepMe fixes the load order: grid setup, type radio, defaults for a new order, then items,
' totals, row colouring and focus, with FormReady held False until the end. SetJobTick checks a
' row's job against TheJobList and its service against a per-job list from CreateServiceList, and
' adds a "For Job #n." note to Comments. Parts arrive through MyEvent and GotPartForPO, which may
' convert the part's type in the Parts table before AddPartToPO adds it. POFigures recomputes the
' totals from hidden grid columns.
Imports System.ComponentModel
Imports TenTec.Windows.iGridLib
Imports Automation.Glob

Partial Public Class POForm
    Inherits Automation.MyBaseFormClass

    ''' <summary>
    ''' Status -1 and 0 both untick the row, zero the job and service cells and drop both dropdowns;
    ''' status 1 ticks the row and resolves a job and service; any other status changes nothing.
    ''' </summary>
    Private Sub SetJobTick(ByVal R As Integer, ByVal Status As Integer, Optional ByVal def As Boolean = False)
        ' This call is designed to modify the job number in the list to the default number provided in the job Id textbox.
        Dim cJid As Integer, scid As Integer, Found As Boolean, CL As iGDropDownList
        Select Case Status
            Case -1
                SetCheck(POGrid, R, POGrid.Cols("^").Index, False)
                POGrid.Cells(R, "_JobID").Value = 0
                POGrid.Cells(R, "Job").Value = 0
                POGrid.Cells(R, "_ServiceID").Value = 0
                POGrid.Cells(R, "Service").Value = 0
                POGrid.Cells(R, "Job").DropDownControl = Nothing
                POGrid.Cells(R, "Service").DropDownControl = Nothing
            Case 0
                SetCheck(POGrid, R, POGrid.Cols("^").Index, False)
                POGrid.Cells(R, "_JobID").Value = 0
                POGrid.Cells(R, "Job").Value = 0
                POGrid.Cells(R, "_ServiceID").Value = 0
                POGrid.Cells(R, "Service").Value = 0
                POGrid.Cells(R, "Job").DropDownControl = Nothing
                POGrid.Cells(R, "Service").DropDownControl = Nothing
            Case 1
                SetCheck(POGrid, R, POGrid.Cols("^").Index, True)
                POGrid.Cells(R, "Job").DropDownControl = TheJobList
                POGrid.Cells(R, "Job").ReadOnly = iGBool.False
                ' Start from the IDs already held in the hidden columns, unless def with a valid
                ' LinkJobID overrides both job and service.
                cJid = CInt(POGrid.Cells(R, "_JobID").Value)
                scid = CInt(POGrid.Cells(R, "_ServiceID").Value)
                If def AndAlso ValidID(LinkJobID.Text) Then
                    cJid = GetInteger(LinkJobID.Text)
                    scid = GetInteger(LinkServiceID.Text)
                End If
                ' A job that is not in TheJobList resets both IDs, so a row holding job 57 that is
                ' absent from the list ends with job 0 and service 0.
                Found = False
                For I As Integer = 0 To TheJobList.Items.Count - 1
                    If TheJobList.Items(I).Value = cJid Then
                        Found = True
                        Exit For
                    End If
                Next I
                If Not Found Then
                    cJid = 0
                    scid = 0
                End If
                If ValidID(cJid) Then
                    ' The service survives only if its ID is in the list built for this job; if CL
                    ' is Nothing, or the ID is not found, the service becomes 0 while the job
                    ' stays.
                    CL = CreateServiceList(cJid)
                    Found = False
                    If CL IsNot Nothing Then
                        If POGrid.Cells(R, "Service").DropDownControl IsNot Nothing Then
                            POGrid.Cells(R, "Service").DropDownControl = Nothing
                        End If
                        POGrid.Cells(R, "Service").DropDownControl = CL
                        POGrid.Cells(R, "Service").ReadOnly = iGBool.False
                        If ValidID(scid) Then
                            For I As Integer = 0 To CL.Items.Count - 1
                                If CL.Items(I).Value = scid Then
                                    Found = True
                                    Exit For
                                End If
                            Next I
                        End If
                    End If
                    If Not Found Then
                        scid = 0
                    End If
                End If
                ' The visible and hidden columns get the same IDs, so later reads of _JobID and
                ' _ServiceID match what is displayed.
                POGrid.Cells(R, "Job").Value = cJid
                POGrid.Cells(R, "Service").Value = scid
                POGrid.Cells(R, "_JobID").Value = cJid
                POGrid.Cells(R, "_ServiceID").Value = scid

                ' The note is appended only once per job; the trailing period keeps "For Job #1."
                ' from matching inside "For Job #12.". For example, Comments "Urgent" with job 12
                ' becomes "Urgent For Job #12.".
                If ValidID(cJid) Then
                    Dim Text As String = "For Job #" & cJid & "."
                    If InStr(Comments.Text, Text, CompareMethod.Text) = 0 Then 'Basic compare ignores case
                        If Comments.Text <> "" Then Comments.Text &= " "
                        Comments.Text &= Text
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Re-evaluates the Job Card button after every click, since the current row may have changed.
    ''' </summary>
    Private Sub POGrid_SelChange() Handles POGrid.Click
        'Check the link is still valid
        CheckCurrentJobLink()
    End Sub

    ''' <summary>
    ''' Returning True blocks the cancel while a navigator link is in progress; False lets the base
    ''' form go on.
    ''' </summary>
    Public Overrides Function ExtraCancelReason() As Boolean
        'Test specific to each form
        If NavigatorLinking Then
            MyMsgBox("Please wait for " & GetNavType() & " to complete.", "Automation", False, "")
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Each step depends on the ones before it: the grid must be set up before LoadPOItems fills
    ''' it, and totals, colouring and the job-link check need the loaded rows.
    ''' </summary>
    Public Overrides Sub PrepMe()
        FormReady = False
        LoadRepeatCombo()
        InitPO()
        SetupPOGrid()

        ' The one-letter POType code picks the matching radio; any other code leaves the radios
        ' untouched.
        Select Case POType.Text
            Case "B" ' Buy-In
                TypeOption0.Checked = True
            Case "C"
                TypeOption1.Checked = True
            Case "P" ' P.O
                TypeOption2.Checked = True
        End Select

        ' An order counts as new when POID is not a valid ID; it gets today's date as dd/MM/yy and
        ' the current terms.
        If Not ValidID(POID.Text) Then
            'New PO
            PODate.Text = Now.ToString("dd/MM/yy")
            POTerms.Text = Terms.Text
            If ValidID(LinkJobID.Text) Then
                Dim Text As String = "For Job #" & LinkJobID.Text & "."
                ' This is the same job note SetJobTick writes, added here for the form's linked
                ' job, and only when it is not already present.
                If InStr(Comments.Text, Text) = 0 Then
                    If Comments.Text <> "" Then Comments.Text &= " "
                    Comments.Text &= Text
                End If
            End If
            ' Only type "P" orders draw a number from the Control counter.
            If POType.Text = "P" Then InsertOrderNumber()
            UpdateParts.Checked = True
        Else
            'Existing PO
            UpdateParts.Checked = False
        End If
        LoadRepeat()
        LoadPOItems()
        POFigures()
        CheckAll()
        JobMessageShown = False
        CheckCentre()
        MyControlFocus(PORef)
        ShowTick()
        ' The due date is computed only when blank, so a loaded date is kept.
        If DueDate.Text = "" Then UpdateDueDate()
        FormReady = True
    End Sub

    ''' <summary>
    ''' The tick and date pairs show only when their date text is non-empty; a Buy-In hides all four
    ''' regardless.
    ''' </summary>
    Private Sub ShowTick()
        If TypeOption0.Checked Then 'Buy-Ins are always turned off
            TickPic.Visible = False
            SentDate.Visible = False
            NavTickPic.Visible = False
            NavSentDate.Visible = False
        Else
            TickPic.Visible = SentDate.Text <> ""
            SentDate.Visible = SentDate.Text <> ""
            NavTickPic.Visible = NavSentDate.Text <> ""
            NavSentDate.Visible = NavSentDate.Text <> ""
        End If
    End Sub

    ''' <summary>
    ''' Returns False only when the organisation matches, the supplier ID is valid, the query
    ''' succeeds, and the supplier has neither a valid CategoryID nor the System flag; it then warns
    ''' and opens the supplier's details. All other paths return True.
    ''' </summary>
    Private Function CheckOrgSupplier() As Boolean
        Dim DT As DataTable = Nothing
        ' This category check applies only to the "Zalveno" organisation. System suppliers are
        ' exempt.
        If Organisation = "Zalveno" And ValidID(SupplierID.Text) Then
            If MySQLQuickQuery("Select Supplier,System,CategoryID from Suppliers WHERE SupplierID = " & GetInteger(SupplierID.Text), DT, False) Then
                If Not ValidID(DT.Rows(0)("CategoryID")) And Not GetBoolean(DT.Rows(0)("System")) Then
                    MyMsgBox("NOTE - This supplier has no category assigned to it." & vbCrLf & vbCrLf &
                "You must assign a category to this Supplier before the " & WhatIsItLabel.Text & " can be closed.", "Automation", False, "")
                    DoSupplierDetails(GetInteger(SupplierID.Text))
                    CleanupDT(DT)
                    Return False
                End If
            End If
        End If
        CleanupDT(DT)
        Return True
    End Function

    ''' <summary>
    ''' Refreshes the closed-job greying, the Job Card button and the outstanding highlighting in
    ''' that order.
    ''' </summary>
    Private Sub CheckAll()
        CheckLinkedParts()
        CheckCurrentJobLink()
        CheckOutstanding()
    End Sub

    ''' <summary>
    ''' The next number is the Control LPO value plus one, padded to four digits: 41 gives "0042"
    ''' and 12345 gives "12346". The counter itself is not changed here.
    ''' </summary>
    Private Sub InsertOrderNumber()
        Dim DT As DataTable = Nothing
        If MySQLQuickQuery("Select LPO from Control", DT, False) Then
            PORef.Text = Format(DT.Rows(0)("LPO") + 1, "0000")
        End If
        CleanupDT(DT)
    End Sub

    ''' <summary>
    ''' Greys rows whose job is closed. JobClosed is called once per distinct job ID, 0 included, so
    ''' rows on jobs 7, 7, 9, 0, 0 make three calls. Rows without a valid job use the normal text
    ''' colour.
    ''' </summary>
    Private Sub CheckLinkedParts()
        Dim jid As Integer, tjid As Integer, JIDList As New List(Of Integer), JT As List(Of JidListType), Closed As Boolean
        For I As Integer = 0 To POGrid.Rows.Count - 1
            jid = GetInteger(POGrid.Cells(I, "_JobID").Value)
            If Not JIDList.Contains(jid) Then JIDList.Add(jid)
        Next I
        JT = New List(Of JidListType)
        For Each tjid In JIDList
            Dim I As New JidListType
            I.JobID = tjid
            I.IsJobClosed = JobClosed(tjid)
            JT.Add(I)
        Next tjid
        For I As Integer = 0 To POGrid.Rows.Count - 1
            jid = GetInteger(POGrid.Cells(I, "_JobID").Value)
            Closed = False
            If ValidID(jid) Then
                For Each J As JidListType In JT
                    If J.JobID = jid Then
                        Closed = J.IsJobClosed
                        Exit For
                    End If
                Next J
            End If
            If ValidID(jid) AndAlso Closed Then
                POGrid.Rows(I).CellStyle.ForeColor = Color.Gray
            Else
                POGrid.Rows(I).CellStyle.ForeColor = System.Drawing.SystemColors.WindowText
            End If
        Next I
        JIDList.Clear()
        JT.Clear()
    End Sub

    ''' <summary>
    ''' Any non-zero outstanding amount, including a negative one, is shown in red.
    ''' </summary>
    Private Sub CheckOutstanding()
        For I As Integer = 0 To POGrid.Rows.Count - 1
            If POGrid.Cells(I, "Outstanding").Value <> 0 Then
                POGrid.Cells(I, "Outstanding").ForeColor = Color.Red
            Else
                POGrid.Cells(I, "Outstanding").ForeColor = System.Drawing.SystemColors.WindowText
            End If
        Next I
    End Sub

    ''' <summary>
    ''' The button is enabled only when a current row exists and its job ID is valid.
    ''' </summary>
    Private Sub CheckCurrentJobLink()
        Dim ng As Boolean = False
        If POGrid.CurRow IsNot Nothing Then
            If ValidID(GetInteger(POGrid.CurRow.Cells("_JobID").Value)) Then ng = True
        End If
        JobCardBut.Enabled = ng
    End Sub

    ''' <summary>
    ''' Rebuild items are refused. A part already on the order is either added to again (addto) or
    ''' reported. Otherwise the part may be converted, then added with quantity 1.
    ''' </summary>
    Public Sub GotPartForPO(ByVal pid As Integer, ByVal Part As String, ByVal pt As String, Optional ByVal addto As Boolean = False)
        'pt can equal catalog, buy-in, inventory or rebuild
        'if catalog... check for autoconvert to buy-in or inventory
        'if buy-in check for auto convert to inventory
        Dim Message As String = "", Type As String = ""

        Type = pt
        ' An unlisted pt leaves Message empty and passes through every later test as its own type.
        Select Case pt
            Case "Catalog" : Message = "a catalog item"
            Case "Inventory" : Message = "an inventory item"
            Case "Buy-In" : Message = "a Buy-In"
            Case "Rebuild" : MyMsgBox("Rebuild items cannot be added to a " & WhatIsItLabel.Text & ".", "Automation", False, "") : Exit Sub
        End Select
        ' With addto, AddPartToPO receives True and no job link, and the conversion prompts are
        ' skipped entirely.
        If FindPid(pid) <> PidNotFound Then
            If addto Then
                AddPartToPO(pid, 1, True, 0, 0)
            Else
                MyMsgBox(Part & " is already on this " & WhatIsItLabel.Text & ".", "Automation", False, "")
            End If
            Exit Sub
        End If

        ' Declining the prompt, or an update that does not touch exactly one row, leaves without
        ' adding the part; a successful conversion marks the parts pick list as outdated.
        If AddingBuyIns And Type = "Catalog" Then
            If YesNo(Part & " is currently " & Message & ". Do you wish to convert it to a Buy-In?", "Convert to Buy-In?") Then
                If MySQLExecute("UPDATE Parts SET PartType = 'Buy-In' WHERE PartID = " & pid, False, "", False) = 1 Then
                    PickListIsOld(PickMode.PM_Parts)
                    Type = "Buy-In"
                Else
                    MyMsgBox("Unable to convert item to Buy-In.", "Automation", False, "")
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        End If

        ' Runs after the Buy-In step, so with both flags set a catalog item can go Catalog, then
        ' Buy-In, then Inventory, with two prompts.
        If AddingInventory And (Type = "Catalog" Or Type = "Buy-In") Then
            If YesNo(Part & " is currently " & Message & ". Do you wish to convert it to Inventory?", "Convert to Inventory?") Then
                If MySQLExecute("UPDATE Parts SET PartType = 'Inventory' WHERE PartID = " & pid, False, "", False) = 1 Then
                    PickListIsOld(PickMode.PM_Parts)
                    Type = "Inventory"
                Else
                    MyMsgBox("Unable to convert item to inventory.", "Automation", False, "")
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        End If

        ' The form's job and service are attached only when both IDs are valid and the part is a
        ' Buy-In, or is inventory while InvAutoAlloc is on; otherwise the line is unlinked.
        If ValidID(LinkJobID.Text) And ValidID(LinkServiceID.Text) And (Type = "Buy-In" Or (Type = "Inventory" And InvAutoAlloc)) Then
            AddPartToPO(pid, 1, False, GetInteger(LinkJobID.Text), GetInteger(LinkServiceID.Text))
        Else
            AddPartToPO(pid, 1, False, 0, 0)
        End If
    End Sub

    ''' <summary>
    ''' Adds quantity Q without a job link and skips the type checks and duplicate check that
    ''' GotPartForPO makes.
    ''' </summary>
    Public Sub AddStockRequired(ByVal pid As Integer, ByVal Q As Double)
        AddPartToPO(pid, Q, False, 0, 0)
    End Sub

    ''' <summary>
    ''' Dispatches picker and update notifications by name; any unknown name is ignored.
    ''' </summary>
    Public Overrides Sub MyEvent(ByVal what As String, ByVal id As Object)
        Dim pid As Integer
        Select Case what
            Case "Parts", "Others"
                Dim Type As String, Part As String, Desc As String, SRet As Double, RID As Integer
                ' For "Parts" and "Others", id is enumerated as a collection of part IDs, each
                ' added without addto, with totals and categories refreshed once afterwards.
                For Each pid In id
                    Type = ""
                    Part = ""
                    Desc = ""
                    GetPartDetails(pid, Type, Part, Desc, SRet, RID)
                    GotPartForPO(pid, Part, Type)
                Next pid
                POFigures()
                CheckForCategories(False)
            Case "Supplier"
                Dim supid As Integer = GetInteger(id)
                SetPOSupplier(supid)
                MyControlFocus(PORef)
                ' The category check only warns here; its result does not undo the supplier
                ' change.
                CheckOrgSupplier()
            Case "Job Update"
                CheckLinkedParts()
            Case "Centre"
                Dim CTR = GetInteger(id)
                CentreID.Text = CTR
                Centre.Text = GetCentre(CTR)
            Case "User"
                Dim UserID As Integer = GetInteger(id)
                ' The authoriser fields change only when the picked user passes access check 18.
                If CheckAccess(18, UserID, "That user (" & CurrentUsername & ") does not have permission to authorise.") Then
                    AuthoriseID.Text = UserID
                    Authorise.Text = GetUser(UserID, False)
                End If
            ' Every row carrying the part is refreshed, and the details are fetched again for each
            ' matching row.
            Case "Part Update", "Other Update"
                Dim sRet As Double, RID As Integer
                pid = GetInteger(id)
                For I As Integer = 0 To POGrid.Rows.Count - 1
                    If GetInteger(POGrid.Cells(I, "_PartID").Value) = pid Then
                        Dim Type As String = "", Part As String = "", Desc As String = ""
                        GetPartDetails(pid, Type, Part, Desc, sRet, RID)
                        POGrid.Cells(I, "Item").Value = Part
                        POGrid.Cells(I, "Description").Value = Desc
                        POGrid.Cells(I, "Type").Value = Type
                    End If
                Next I
        End Select
    End Sub

    Public Sub SetSupplier(ByVal supid As Integer)
        SetPOSupplier(supid)
    End Sub

    ''' <summary>
    ''' Does nothing when the ID is unchanged, so picking the same supplier again keeps any edited
    ''' terms. On a change, DoSpecials runs before POTerms copies Terms.
    ''' </summary>
    Private Sub SetPOSupplier(ByVal sid As Integer)
        If GetInteger(SupplierID.Text) <> sid Then
            SupplierID.Text = sid
            DoSpecials(Me)
            POTerms.Text = Terms.Text
        End If
    End Sub

    ''' <summary>
    ''' Sums the hidden per-row amounts: rows of 10.00/1.00/11.00 and 5.00/0.50/5.50 show 15.00,
    ''' 1.50 and 16.50 as currency.
    ''' </summary>
    Public Sub POFigures()
        Dim FT As Decimal = 0.0@, FTAX As Decimal = 0.0@, FI As Decimal = 0.0@
        For I As Integer = 0 To POGrid.Rows.Count - 1
            FT += POGrid.Cells(I, "_TotalEx").Value
            FTAX += POGrid.Cells(I, "_TaxAmt").Value
            FI += POGrid.Cells(I, "_TotalInc").Value
        Next I
        POTotalEx.Text = FormatCurrency(FT)
        POTaxAmt.Text = FormatCurrency(FTAX)
        POTotalInc.Text = FormatCurrency(FI)
    End Sub

    ''' <summary>
    ''' Rows are added in POItemID order through LoadPOItem; a new order with no valid POID loads
    ''' nothing.
    ''' </summary>
    Public Sub LoadPOItems()
        Dim DT As DataTable = Nothing
        If ValidID(POID.Text) Then
            If MySQLQuickQuery("Select * from POItems WHERE POID = " & GetInteger(POID.Text) & " ORDER BY POItemID", DT, False) Then
                For I As Integer = 0 To DT.Rows.Count - 1
                    LoadPOItem(DT.Rows(I))
                Next I
            End If
            CleanupDT(DT)
        End If
    End Sub

End Class
