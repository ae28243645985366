' Pre-save checks and helpers for the purchase-document form, mostly working off POGrid rows
' through hidden underscore columns such as _PartID, _JobID and _TaxCodeID. CheckJobServices,
' CheckTaxCodes and CheckForCategories return True at once when quiet; otherwise each returns
' False to stop the caller and True to let it continue. The tax-code and category checks build an
' OR-joined PartID filter from the grid and query the database for the matching parts.
' CheckDuplicate can also switch the form to an existing document and reload it. The other
' routines sync the centre and authoriser controls, rewrite item text as one SQL batch, step to
' the neighbouring document by POID, and set the supplier before a navigator session.
Imports Automation.Glob

Partial Public Class POForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' Runs only for type "P" with a numeric reference, and raises Control.LPO only when the stored
    ''' value is lower, so it never goes down: stored 120 with reference 125 gives 125, while
    ''' reference 110 leaves 120.
    ''' </summary>
    Public Sub RecordLPO()
        If POType.Text = "P" And IsNumeric(PORef.Text) Then

            MySQLExecute("UPDATE Control Set LPO = " & GetInteger(PORef.Text) &
                         " WHERE LPO < " & GetInteger(PORef.Text), False, "", False)

        End If
    End Sub

    ''' <summary>
    ''' Opens ScanForm as a unique form tied to this FormID only when HaveModule1 is set; otherwise
    ''' it shows a message and does nothing else.
    ''' </summary>
    Public Sub DoScanMode()
        If HaveModule1 Then
            GoToUniqueForm(GetType(ScanForm), False, FormID)
        Else
            MyMsgBox("This feature has Not been unlocked.", "Automation", False, "")
        End If
    End Sub

    ''' <summary>
    ''' Counts two kinds of fault in one pass over the grid, then reports the job/service fault
    ''' before the buy-in fault, so at most one message is shown.
    ''' </summary>
    Public Function CheckJobServices(Optional quiet As Boolean = False) As Boolean
        If quiet Then Return True


        ' Counts rows that have a job but no service, plus rows marked in the "^" column that have
        ' no job; a row can match only one of the two tests.
        Dim jbsvNo As Integer = 0

        ' Counts Buy-In rows missing either a job or a service; it only blocks when
        ' BuyInsMustHaveJobs is set.
        Dim bns As Integer = 0

        'check for items without a job which need one
        For n As Integer = 0 To POGrid.Rows.Count - 1

            Dim jbid As Integer = CInt(POGrid.Cells(n, "_JobID").Value)
            Dim svid As Integer = CInt(POGrid.Cells(n, "_ServiceID").Value)

            'we have the job without the service - that's wrong
            If ValidID(jbid) And Not ValidID(svid) Then
                jbsvNo += 1
            End If

            ' A "^" cell holding exactly one space marks the row as needing a job.
            If POGrid.Cells(n, "^").Value.ToString() = " " And Not ValidID(jbid) Then
                jbsvNo += 1
            End If

            ' Example: a Buy-In row with job 12 and service 0 raises both counters, and the
            ' job/service message below wins.
            If POGrid.Cells(n, "Type").Value = "Buy-In" And (Not ValidID(jbid) Or Not ValidID(svid)) Then
                bns += 1
            End If

        Next

        If jbsvNo > 0 Then
            MyMsgBox("You have a part assigned To a job, but have Not specified the job And/Or service.", "Automation", False, "")
            Return False
        End If

        If BuyInsMustHaveJobs And bns > 0 Then
            MyMsgBox("Buy-Ins must be assigned To jobs.", "Automation", False, "")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' One entry per qualifying grid row: TCID is the tax code on the row, and UTCID/UTaxCode are
    ''' the usual tax code id and text taken from the part's account.
    ''' </summary>
    Private Class ThisSearchClass
        Public Row, PID, TCID, UTCID As Integer
        Public PartType, PartDesc, UTaxCode As String
    End Class

    ''' <summary>
    ''' Only "Other" rows with a valid part are compared. A mismatch lets the user choose whether to
    ''' continue, and the answer becomes the result.
    ''' </summary>
    Private Function CheckTaxCodes(Optional quiet As Boolean = False) As Boolean
        If quiet Then Return True

        Dim PartList As New List(Of ThisSearchClass)

        'compile a list of the items in the grid
        For n As Integer = 0 To POGrid.Rows.Count - 1
            Dim pid As Integer = CInt(POGrid.Cells(n, "_PartID").Value)
            Dim tcid As Integer = CInt(POGrid.Cells(n, "_TaxCodeID").Value)
            Dim pt As String = CStr(POGrid.Cells(n, "Type").Value)
            Dim pd As String = CStr(POGrid.Cells(n, "Description").Value)

            If ValidID(pid) And pt = "Other" Then
                Dim this As New ThisSearchClass
                this.Row = n
                this.PID = pid
                this.TCID = tcid
                this.PartType = pt
                this.PartDesc = pd
                PartList.Add(this)
            End If
        Next

        ' The usual tax code comes from the part's account (Accounts.UTaxCodeID), joined to
        ' TaxCodes to get its display text.
        Dim s As String = "Select PartID,TaxCode,UTaxCodeID FROM (Accounts INNER JOIN Parts On Accounts.AccountID = Parts.AccountID) INNER JOIN TaxCodes On TaxCodes.TaxCodeID = Accounts.UTaxCodeID WHERE "
        Dim part As String = ""

        'compile a list of tax codes for the ones that have them
        For Each ts As ThisSearchClass In PartList
            ' Builds "PartID = 5 Or PartID = 9"; with an empty list no query runs and the check
            ' passes.
            If part <> "" Then part &= " Or "
            part &= "PartID = " & ts.PID
        Next

        Dim bit As String = ""

        'get list of tax codes
        If part <> "" Then
            s &= part
            Dim dt As DataTable = Nothing
            If MySQLQuickQuery(s, dt, False) Then
                For n As Integer = 0 To dt.Rows.Count - 1
                    ' Each result row is applied to every entry with that PartID, so a part that
                    ' appears on several grid rows gets its code on all of them.
                    For Each ts As ThisSearchClass In PartList
                        If ts.PID = dt.Rows(n)("PartID") Then
                            ts.UTCID = CInt(dt.Rows(n)("UTaxCodeID"))
                            ts.UTaxCode = CStr(dt.Rows(n)("TaxCode"))
                        End If
                    Next
                Next
            End If
            CleanupDT(dt)

            'compile final list
            For Each ts As ThisSearchClass In PartList
                ' Entries the query did not fill keep UTCID at the Integer default, so they are
                ' flagged only when ValidID accepts that value and it differs from TCID.
                If ts.TCID <> ts.UTCID And ValidID(ts.UTCID) Then
                    'we have the wrong tax code for this item
                    If bit <> "" Then bit &= vbCrLf
                    ' One line per mismatch, in the form "description - usual code".
                    bit &= ts.PartDesc & " - " & ts.UTaxCode
                End If
            Next
        End If

        If bit <> "" AndAlso Not quiet Then
            Return YesNo("NOTE - The following items Do Not match their usual tax codes:" & vbCrLf & vbCrLf &
                         bit & vbCrLf & vbCrLf &
                         "Do you wish to continue anyway?", "Disregard usual tax codes?")
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Applies only to one organisation and first requires CheckOrgSupplier. Every grid part that
    ''' lacks a valid category is added to an AssignCategoriesForm, the form is shown, and False is
    ''' returned so the document is not closed yet.
    ''' </summary>
    Public Function CheckForCategories(Optional quiet As Boolean = False) As Boolean

        Dim dt As DataTable = Nothing

        If quiet Then Return True

        If Organisation <> "Repco" Then Return True

        If Not CheckOrgSupplier() Then
            Return False
        End If

        'find out if there are any parts here needing categories
        Dim s As String = "Select PartID,Part,PartType,System,CategoryID from Parts WHERE "

        Dim needs As Boolean = False

        ' Created before the loop so matching parts can be added to it as they are found.
        Dim thisform As New AssignCategoriesForm

        Dim str As String

        str = ""
        For n As Integer = 0 To POGrid.Rows.Count - 1
            Dim pid As Integer = CInt(POGrid.Cells(n, "_PartID").Value)
            If ValidID(pid) Then
                If str <> "" Then str &= " OR "
                str &= "PartID = " & pid
            End If
        Next

        If str <> "" Then
            s &= str
            If MySQLQuickQuery(s, dt, False) Then
                For n As Integer = 0 To dt.Rows.Count - 1
                    ' System parts and parts of type "Other" never need a category.
                    If Not ValidID(dt.Rows(n)("CategoryID")) And dt.Rows(n)("PartType") <> "Other" And Not GetBoolean(dt.Rows(n)("System")) Then
                        needs = True
                        thisform.UpdateThing("Part", CInt(dt.Rows(n)("PartID")), True)
                    End If
                Next
            End If
        End If

        CleanupDT(dt)

        If needs Then
            thisform.MainLabel.Text = "NOTE: The following parts need categories before the " & WhatIsItLabel.Text & " can be closed."
            MyShowForm(thisform)
            Return False
        End If

        ' The form is disposed only when it was not shown.
        thisform?.Dispose()

        Return True

    End Function

    ''' <summary>
    ''' Searches for another document with the same type, supplier and reference, leaving out this
    ''' one by POID. Any match returns False. When quiet, or when the user declines to merge, that
    ''' is all it does. On accepting, it deletes the current saved document if there is one,
    ''' switches to the existing POID and reloads it, and still returns False so the caller's save
    ''' stops.
    ''' </summary>
    Public Function CheckDuplicate(Optional quiet As Boolean = False) As Boolean

        Dim dt As DataTable = Nothing

        Dim pid As Integer = GetInteger(POID.Text)

        ' An unsaved document uses 0, so the query filters on POID <> 0.
        If Not ValidID(pid) Then pid = 0

        If MySQLQuickQuery("Select * from POs WHERE POID <> " & pid & " AND POType = " & CreateMySQLQueryString(POType.Text) & " AND SupplierID = " & GetInteger(SupplierID.Text) & " AND PORef = " & CreateMySQLQueryString(PORef.Text), dt, False) Then

            Dim typestr As String = GetPOString(POType.Text)
            Dim str As String
            ' TypeOption1 takes "a" and the other types take "an", as the article before
            ' RefLabel's text.
            If TypeOption1.Checked Then
                str = "a"
            Else
                str = "an"
            End If

            If Not quiet Then
                If YesNo("There is already a " & typestr & " with " & str & " " & RefLabel.Text & " of " & PORef.Text & " for " & FullSupplier.Text & "." & vbCrLf & vbCrLf & "Do you want to merge with this " & typestr & "?", "Merge " & typestr & "?") Then

                    If ValidID(pid) Then
                        ' If the delete fails, the merge is abandoned and the form keeps the
                        ' current document.
                        If Not DoDeletePO(pid, "previous " & WhatIsItLabel.Text, True) Then
                            Return False
                        End If
                    End If

                    POID.Text = CStr(dt.Rows(0)("POID"))
                    ' The due date is stored as an integer date and converted for display.
                    DueDate.Text = GetDateStringFromMyDate(CInt(dt.Rows(0)("DueDate")))

                    LoadPOItems()
                    POFigures()
                    CheckAll()

                    Return False

                Else
                    Return False
                End If

            Else
                Return False
            End If

        End If

        CleanupDT(dt)

        Return True

    End Function

    ''' <summary>
    ''' The centre and authoriser controls show only when TrackCentre is set and type option 0 or 1
    ''' is chosen. Unsaved documents get the default IDs where none are set, and the names are
    ''' refreshed from the IDs. When the controls are hidden, the IDs reset to 0 and the text is
    ''' cleared, so no hidden value is kept.
    ''' </summary>
    Private Sub CheckCentre()
        Dim flag As Boolean = TrackCentre And (TypeOption0.Checked Or TypeOption1.Checked)

        CentreLabel.Visible = flag
        Centre.Visible = flag
        ChangeCentreBut.Visible = flag
        AuthLabel.Visible = flag
        Authorise.Visible = flag
        ChangeAuthBut.Visible = flag

        If flag Then
            If Not ValidID(POID.Text) Then
                If Not ValidID(CentreID.Text) Then CentreID.Text = CStr(DefCentreID)
                If Not ValidID(AuthoriseID.Text) Then AuthoriseID.Text = CStr(DefAuthID)
            End If
            Centre.Text = GetCentre(GetInteger(CentreID.Text))
            Authorise.Text = GetUser(GetInteger(AuthoriseID.Text), False)
        Else
            CentreID.Text = CStr(0)
            AuthoriseID.Text = CStr(0)
            Centre.Text = ""
            Authorise.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the item text for this POID as one batch: a delete of all its rows, then one insert
    ''' per grid row whose tidied text is not empty and whose item ID is valid.
    ''' </summary>
    Private Sub SavePOItemText()

        Dim bsql As String = ""

        Dim POID As Integer = GetInteger(Me.POID.Text)

        AddToBatchSQL("DELETE FROM POItemText WHERE POID = " & POID, bsql)

        For n As Integer = 0 To POGrid.Rows.Count - 1
            Dim itid As Integer = GetInteger(POGrid.Cells(n, "_POItemID").Value)
            Dim ittxt As String = CStr(POGrid.Cells(n, "_POItemText").Value)
            ittxt = Tidy(ittxt)
            If ittxt <> "" And ValidID(itid) Then
                Dim RS As New MyRSClass
                ' Each insert is built against the shared batch string, and the whole batch runs
                ' once after the loop.
                RS.DoQuery("POItemText", "POItemText", "PotID", False, True)
                RS.AddNew()
                RS("POID") = POID
                RS("POItemID") = itid
                RS("POItemText") = ittxt
                RS.Update(ApplySQL:=bsql)
                RS = Nothing
            End If
        Next

        If bsql <> "" Then
            MySQLExecute(bsql, batchname:="Save item text for PO " & POID)
        End If

    End Sub

    ''' <summary>
    ''' A Repeat value of 0 means no repeat; any other value ticks the box and selects the combo
    ''' item holding that number.
    ''' </summary>
    Private Sub LoadRepeat()
        Dim rep As Integer = GetInteger(Repeat.Text)

        If rep = 0 Then
            RepeatCheck.Checked = False
            RepeatCombo.SelectedIndex = -1
        Else
            RepeatCheck.Checked = True
            FindComboNumberValue(RepeatCombo, rep)
        End If
    End Sub

    ''' <summary>
    ''' A direction of -1 goes to the previous document; any other value goes to the next. Unsent
    ''' changes can be saved first, and if FinalisePO fails the move is cancelled. Only documents of
    ''' the same type are considered, and of the same supplier, or any non-zero supplier when none
    ''' is set.
    ''' </summary>
    Private Sub GONP(direction As Integer)

        Dim dt As DataTable = Nothing

        If HaveChanges("") AndAlso Not Sent.Checked Then
            If YesNo("Do you wish to save your changes?", "Save changes?") Then
                If Not FinalisePO(False, False) Then Exit Sub
            End If
        End If

        Dim currentpo As Integer = GetInteger(POID.Text)

        Dim leadpo As Integer = 0

        Dim where As String = ""

        If TypeOption0.Checked Then
            AddWhereClause(where, "POType = 'B'")
        ElseIf TypeOption1.Checked Then
            AddWhereClause(where, "POType = 'C'")
        ElseIf TypeOption2.Checked Then
            AddWhereClause(where, "POType = 'P'")
        End If

        If ValidID(SupplierID.Text) Then
            AddWhereClause(where, "SupplierID = " & GetInteger(SupplierID.Text))
        Else
            AddWhereClause(where, "SupplierID <> 0")
        End If

        ' Example: POIDs 10, 14 and 20 match and the current one is 14; previous opens 10 and next
        ' opens 20. From 20, next finds nothing and opens a new blank document instead. An unsaved
        ' document going back takes the highest matching POID.
        If direction = -1 Then

            'get highest item number less than this one
            If ValidID(currentpo) Then
                AddWhereClause(where, "POID < " & currentpo)
            End If

            If MySQLQuickQuery("Select Max(POID) AS `NID` FROM POs " & where, dt, False) Then
                leadpo = GetInteger(dt.Rows(0)("NID"))
            End If
            CleanupDT(dt)

            If Not ValidID(leadpo) Then
                MyMsgBox("No more records.", "Automation", False, "")
                Exit Sub
            End If

        Else

            If ValidID(currentpo) Then
                AddWhereClause(where, "POID > " & currentpo)
                If MySQLQuickQuery("Select Min(POID) AS `NID` FROM POs " & where, dt, False) Then
                    leadpo = GetInteger(dt.Rows(0)("NID"))
                End If
                CleanupDT(dt)
            End If

        End If

        ' When there is no neighbour, a new document of the same type opens for the current
        ' supplier; otherwise the chosen POID is loaded.
        If Not ValidID(leadpo) Then
            If TypeOption0.Checked Then
                DoBill(0, 0, 0, GetInteger(SupplierID.Text), False)
            ElseIf TypeOption1.Checked Then
                DoCredit(0, 0, 0, 0, GetInteger(SupplierID.Text), False)
            ElseIf TypeOption2.Checked Then
                DoPurchaseOrder(0, 0, 0, False, GetInteger(SupplierID.Text))
            End If
        Else
            If TypeOption0.Checked Then
                DoBill(leadpo, 0, 0, 0, False)
            ElseIf TypeOption1.Checked Then
                DoCredit(leadpo, 0, 0, 0, 0, False)
            ElseIf TypeOption2.Checked Then
                DoPurchaseOrder(leadpo, 0, 0, False, 0)
            End If
        End If

        ' The current values become the baseline before this form closes.
        SaveOriginalValues()

        Me.Close()

    End Sub

    ''' <summary>
    ''' Needs the supplier ID from settings. A document without a supplier takes it directly; one
    ''' with a different supplier switches only if the user agrees, and declining returns False.
    ''' </summary>
    Private Function EnsureSupplier(sid As Integer, sname As String) As Boolean
        If Not ValidID(sid) Then
            MsgBox("You must choose a " & sname & " supplier in settings.")
            Return False
        End If
        If GetInteger(SupplierID.Text) = 0 Then
            SetPOSupplier(sid)
        ElseIf GetInteger(SupplierID.Text) <> sid Then
            If YesNo("Do you want to change the supplier of this " & WhatIsItLabel.Text & " to " & sname & "?", "Change supplier to " & sname & "?") Then
                SetPOSupplier(sid)
            Else
                Return False
            End If
        End If
        Return True
    End Function

    Public Sub ContinueNav()

        ' The navigator starts (DoNav) only after the configured supplier is in place.
        If EnsureSupplier(RepcoSupplierID, "Repco") Then
            SetNavType("Navigator")
            DoNav(0)
        End If

    End Sub

    Public Sub ContinuePRO()

        ' Same flow as ContinueNav, with a different configured supplier and the "PROLink"
        ' navigator type.
        If EnsureSupplier(NAPASupplierID, "NAPA") Then
            SetNavType("PROLink")
            DoNav(0)
        End If

    End Sub

End Class
