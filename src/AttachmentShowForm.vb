Public Class AttachmentShowForm

    ' load form
    Public JobID As Integer
    Public ClientID As Integer
    Public CLDetails As String
    Public ClientName As String

    ' local variables
    Private CurrentTextItemID As Integer
    Private CurrentIsActive As Boolean

    ' handles loading of the form
    Private Sub AttachmentShowForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' sets up image list for variables grid
        Dim Pics As New ImageList()
        ' Image index 0 is the tick and 1 is the cross. SetTick relies on this order.
        Pics.Images.Add(My.Resources.ImageResource.tickpic)                     ' Tick symbol
        Pics.Images.Add(My.Resources.ImageResource.crosspic)                    ' Red cross symbol

        ' assign image list to active checklist item grid
        ActiveGrid.ImageList = Pics

    End Sub

    ' prepares form for use
    Public Overrides Sub PrepMe()

        ' Not ready to handle changes yet
        FormReady = False

        ' Resetting to 0 makes LoadAttachment treat the first row as a new item and reload it,
        ' even when it has the same ID as before.
        CurrentTextItemID = 0                                                   ' current text item returned by this attachment
        CurrentIsActive = False                                                 ' is text item active

        ' set up grids
        SetupAttGrid()
        SetupActiveGrid()

        ' load attachment list
        LoadAttachments()
        If (AttachmentGrid.Rows.Count > 0) Then
            ' Selecting the first row gives LoadAttachment a current row to load.
            AttachmentGrid.SetCurRow(0)
        End If

        LoadAttachment()

        ' form is ready to handle changes
        FormReady = True

    End Sub

    ' loads attachment list
    Private Sub LoadAttachments()

        Dim DT As DataTable = Nothing

        ' clear grid
        AttachmentGrid.Rows.Clear()

        ' get list of document attachment items
        If (MySQLQuickQuery("Select DISTINCTROW TextItems.TextItemID,TextItems.Title,TextItems.Active " &
                            "FROM TextItems,ServiceItems,Services,JobItems " &
                            "WHERE Class = 'A' " &
                            "AND JobItems.JobID = " & JobID & " " &
                            "AND JobItems.PartID = 0 " &
                            "AND JobItems.ServiceID = Services.ServiceID " &
                            "AND Services.ServiceID = ServiceItems.ServiceID " &
                            "AND ServiceItems.ItemID = TextItems.TextItemID", DT, False)) Then
            For Each DR As DataRow In DT.Rows

                Dim Typ As String = "Text"
                ' Column 2 holds "Active" or "Text". LoadAttachment and DoRemove compare against
                ' this exact text.
                If (GetBoolean(DR.Item("Active"))) Then Typ = "Active"

                AttachmentGrid.Rows.Add()
                Dim Row As Integer = AttachmentGrid.Rows.Count - 1
                AttachmentGrid.CellValues(Row, 0) = DR.Item("TextItemID")
                AttachmentGrid.CellValues(Row, 1) = DR.Item("Title")
                AttachmentGrid.CellValues(Row, 2) = Typ
                ' The "Service" and "Job" text in column 3 is checked by DoRemove. Only "Job" rows
                ' can be removed.
                AttachmentGrid.CellValues(Row, 3) = "Service"

            Next
        End If
        CleanupDT(DT)

        ' get list of document attachment items
        If (MySQLQuickQuery("Select TextItemID,Title,Active " &
                            "FROM TextItems " &
                            "WHERE Class = 'AA' " &
                            "AND JobID = " & JobID, DT, False)) Then
            For Each DR As DataRow In DT.Rows

                Dim Typ As String = "Text"
                If (GetBoolean(DR.Item("Active"))) Then Typ = "Active"

                AttachmentGrid.Rows.Add()
                Dim Row As Integer = AttachmentGrid.Rows.Count - 1
                AttachmentGrid.CellValues(Row, 0) = DR.Item("TextItemID")
                AttachmentGrid.CellValues(Row, 1) = DR.Item("Title")
                AttachmentGrid.CellValues(Row, 2) = Typ
                AttachmentGrid.CellValues(Row, 3) = "Job"

            Next
        End If
        CleanupDT(DT)

    End Sub

    ' sets up active grid
    Private Sub SetupActiveGrid()
        ' Column order is fixed. SetTick, SaveValues and the cell-click handler use index 0 for
        ' the item ID, 1 for the heading flag and 3 to 5 for pass, fail and n/a.
        SetupGridFromArray(ActiveGrid, {"_ItemID", "_Heading", "Item", "Pass", "Fail", "N/a"})
    End Sub

    ' sets up attachment grid
    Private Sub SetupAttGrid()
        SetupGridFromArray(AttachmentGrid, {"_TextItemID", "Checklist", "Type", "Class"})
    End Sub

    ' show appropriate heading for row
    Private Sub ShowHeading(ByVal R As Integer)
        If (ActiveGrid.CellValues(R, 1) = True) Then
            ActiveGrid.Rows(R).CellStyle.Font = New Font(ActiveGrid.Font, FontStyle.Bold)
        Else
            ActiveGrid.Rows(R).CellStyle.Font = New Font(ActiveGrid.Font, FontStyle.Regular)
        End If
    End Sub

    ' load attachment value
    Private Sub LoadAttachment()

        If (AttachmentGrid.CurRow Is Nothing) Then Exit Sub ' no current row in grid

        Dim DT As DataTable = Nothing

        Dim Row As Integer = AttachmentGrid.CurRow.Index
        Dim TextItemID As Integer = GetInteger(AttachmentGrid.CellValues(Row, 0))
        Dim IsActive As Boolean = (AttachmentGrid.CellValues(Row, 2) = "Active")

        ' check valid text item
        If (Not ValidID(TextItemID)) Then Exit Sub

        ' cannot be the same current text item if current text item was open and active
        If (Not CurrentTextItemID = TextItemID) Then

            ' if current text item is a). open b). active then save current values before switching
            ' if this is the first call after loading the form, then current text item will be zero so we will not save
            ' if an active item is later switched to a free text item then we will not attempt to save its values, this is handled by SaveValues subroutine
            If (Not CurrentTextItemID = 0 And CurrentIsActive And FormReady) Then SaveValues()

            ' new text item is now current text item
            CurrentTextItemID = TextItemID
            CurrentIsActive = IsActive


            ' set up controls

            ' show Pass all and Clear all buttons if this is an active item
            PassBut.Enabled = IsActive
            ' Pass all and Clear all apply only to active checklists, not to text ones.
            ClearBut.Enabled = IsActive

            ' if active, show active grid
            ' if text, show description
            If (IsActive) Then
                ActiveGrid.Visible = True
                Description.Visible = False
            Else
                ActiveGrid.Visible = False
                Description.Visible = True
            End If

            If (IsActive) Then

                ' load active grid

                ' clear grid
                ActiveGrid.Rows.Clear()

                Dim Item As Integer = 0

                Dim Heading As Boolean
                Dim ItemText As String
                Dim i As Integer

                ' read aa items
                If (MySQLQuickQuery("Select * from AAItems " &
                                    "WHERE TextItemID = " & TextItemID & " " &
                                    "ORDER BY AAItemID", DT, False)) Then
                    For Each DR As DataRow In DT.Rows

                        If (GetBoolean(DR.Item("Heading"))) Then
                            Heading = True
                            ItemText = DR.Item("Item")
                        Else
                            Heading = False
                            Item = Item + 1
                            ' Numbering counts only non-heading rows and carries on across
                            ' headings. For example, heading, item, item, heading, item gives
                            ' "1.", "2." and "3.", and the headings are not numbered.
                            ItemText = "  " & Item & ". " & DR.Item("Item")
                        End If

                        ' add to grid
                        ActiveGrid.Rows.Add()
                        Row = ActiveGrid.Rows.Count - 1

                        ActiveGrid.CellValues(Row, 0) = DR.Item("AAItemID")
                        ActiveGrid.CellValues(Row, 1) = Heading
                        ActiveGrid.CellValues(Row, 2) = ItemText

                    Next
                End If
                CleanupDT(DT)

                ' Show appropriate headings
                For i = 0 To ActiveGrid.Rows.Count - 1
                    ShowHeading(i)
                Next i

                ' get previously saved values from database
                If (MySQLQuickQuery("Select * from AAValues " &
                                    "WHERE JobID = " & JobID & " " &
                                    "AND TextItemID = " & TextItemID, DT, False)) Then
                    For Each DR As DataRow In DT.Rows

                        For i = 0 To ActiveGrid.Rows.Count - 1
                            ' Saved values are matched to grid rows by AAItemID. Values for items
                            ' that are no longer in AAItems are ignored.
                            If (GetInteger(ActiveGrid.CellValues(i, 0)) = DR.Item("AAItemID")) Then
                                SetTick(i, DR.Item("ItemValue"))
                                Exit For
                            End If
                        Next i

                    Next
                End If
                CleanupDT(DT)

            Else

                ' load description

                Description.Text = ""

                ' get previously saved values from database
                If (MySQLQuickQuery("Select Description " &
                                    "FROM TextItems " &
                                    "WHERE TextItemID = " & TextItemID, DT, False)) Then
                    ' Descriptions may be stored as RTF or as plain text, and each is loaded
                    ' through the matching property.
                    If (IsRTF(DT.Rows(0).Item("Description"))) Then
                        Description.Rtf = DT.Rows(0).Item("Description")
                    Else
                        Description.Text = DT.Rows(0).Item("Description")
                    End If
                    CleanupDT(DT)
                End If

            End If
        End If
    End Sub

    ' save active values
    Private Sub SaveValues()

        Dim SQLs As String = ""

        ' check for valid current active checklist item
        If (ValidID(CurrentTextItemID) AndAlso CurrentIsActive) Then
            ' remove any existing values from database
            AddToBatchSQL("DELETE FROM AAValues WHERE JobID = " & JobID & " AND TextItemID = " & CurrentTextItemID,
                          SQLs, False, False)

            ' add current ones from grid
            Dim i As Integer
            Dim AAItemID As Integer
            Dim ItemValue As Integer

            For i = 0 To ActiveGrid.Rows.Count - 1

                AAItemID = GetInteger(ActiveGrid.CellValues(i, 0))
                ItemValue = 0
                ' If more than one column holds the marker, the later column wins. Rows with no
                ' mark keep ItemValue 0 and are not inserted, so an unmarked item has no AAValues
                ' row.
                If (ActiveGrid.CellValues(i, 3) = " ") Then ItemValue = 1
                If (ActiveGrid.CellValues(i, 4) = " ") Then ItemValue = 2
                If (ActiveGrid.CellValues(i, 5) = " ") Then ItemValue = 3

                ' save value
                If (ItemValue > 0 And ValidID(AAItemID)) Then
                    AddToBatchSQL("INSERT INTO AAValues (JobID,TextItemID,AAItemID,ItemValue) " &
                                  "VALUES (" & JobID & "," & CurrentTextItemID & "," & AAItemID & "," & ItemValue & ")",
                                  SQLs, False, False)
                End If
            Next i

            If (Not SQLs = "") Then MySQLExecute(SQLs, False, "Save AA values", False)

        End If
    End Sub

    ' set tick values
    ' if force = True then we will try and set value on even if value is already flagged
    Private Sub SetTick(ByVal R As Integer, ByVal ItemValue As Integer, Optional ByVal force As Boolean = False)

        Dim i As Integer
        Dim CurrentItem As Integer
        Dim C As Integer
        Dim Img As Integer

        ' skip headings
        If (ActiveGrid.CellValues(R, 1) = True) Then Exit Sub

        ' find current value
        CurrentItem = 0

        For i = 3 To 5
            ' A single space in columns 3 to 5 is the marker for the chosen value. CurrentItem
            ' maps column 3, 4 or 5 to value 1, 2 or 3, matching the ItemValue codes written to
            ' AAValues.
            If (ActiveGrid.CellValues(R, i) = " ") Then
                CurrentItem = i - 2
                Exit For
            End If
        Next i

        ' clear any existing values
        For i = 3 To 5
            ClearActiveTick(R, i)
        Next i

        ' check if value should be changed
        '   - no point changing a value if it is already set the same
        '   - unless force flag = True - we clear on first pass then we then force the value we want to set
        If (CurrentItem = ItemValue And Not force) Then Exit Sub

        ' select item to be set
        C = 0
        Img = 0
        ' Value 1 is pass in column 3, 2 is fail in column 4 with the cross image, and 3 is n/a in
        ' column 5 with the tick image. Any other value leaves the row cleared.
        Select Case ItemValue
            Case 1 : C = 3
            Case 2 : C = 4 : Img = 1
            Case 3 : C = 5
        End Select
        If (C = 0) Then Exit Sub

        ' set item
        ActiveGrid.Cells(R, C).ImageIndex = Img
        ActiveGrid.CellValues(R, C) = " "
    End Sub

    ' clear tick from column
    Private Sub ClearActiveTick(ByVal r As Integer, ByVal c As Integer)
        ' Index -1 removes the image, and the empty value removes the marker that SetTick and
        ' SaveValues look for.
        ActiveGrid.Cells(r, c).ImageIndex = -1
        ActiveGrid.CellValues(r, c) = ""
    End Sub

    ' handles pass all button
    Private Sub PassBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PassBut.Click
        ' Clearing FormReady while the dialog is open blocks re-entry and blocks the checklist
        ' grid's cell-click handler until the action finishes.
        If Not FormReady Then Exit Sub
        FormReady = False
        If YesNo("Are you sure you want to flag all items in this checklist as passed?", "Pass all items?") Then PassAll()
        FormReady = True
    End Sub

    ' set all items as passed
    Private Sub PassAll()
        ' Pass all and Clear all change only the grid. The values reach the database when another
        ' checklist is selected, or on Print, Email or OK.
        For I As Integer = 0 To ActiveGrid.Rows.Count - 1
            SetTick(I, 1, True)
        Next
    End Sub

    ' handles click on print button
    Private Sub PrintBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintBut.Click
        If Not FormReady Then Exit Sub
        FormReady = False
        PrintClick()
        FormReady = True
    End Sub
    Private Sub PrintClick()

        ' save current values for printing
        SaveValues()

        ' print 
        If (DoCheckLists(JobID)) Then PrintCheckLists(JobID, True, "", False, CLDetails)

    End Sub

    Private Sub AttachmentGrid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AttachmentGrid.Click
    End Sub

    Private Sub AttachmentGrid_CellClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellClickEventArgs) Handles AttachmentGrid.CellClick
        If Not FormReady Then Exit Sub
        LoadAttachment()
    End Sub

    ' handles clear all button
    Private Sub ClearBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ClearBut.Click
        If Not FormReady Then Exit Sub
        FormReady = False
        If YesNo("Are you sure you want to clear all items in this checklist?", "Clear all items?") Then ClearAll()
        FormReady = True
    End Sub

    ' clear all items
    Private Sub ClearAll()
        For I As Integer = 0 To ActiveGrid.Rows.Count - 1
            For C As Integer = 3 To 5
                ClearActiveTick(I, C)
            Next
        Next
    End Sub

    ' handles remove button
    Private Sub RemoveBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RemoveBut.Click
        If Not FormReady Then Exit Sub
        FormReady = False
        DoRemove()
        FormReady = True
    End Sub
    Private Sub DoRemove()

        If (AttachmentGrid.CurRow Is Nothing) Then Exit Sub ' no current row in grid

        Dim Row As Integer = AttachmentGrid.CurRow.Index
        Dim TextItemID As Integer = GetInteger(AttachmentGrid.CellValues(Row, 0))
        Dim IsActive As Boolean = (AttachmentGrid.CellValues(Row, 2) = "Active")
        Dim Grid As String = AttachmentGrid.CellValues(Row, 3)

        ' check valid text item
        If (Not ValidID(TextItemID)) Then Exit Sub

        If (Not Grid = "Job") Then
            MyMsgBox("You can only remove job checklists. Service checklists are related to the services on the job card and cannot be directly removed.", "Automation", False, "")
            Exit Sub
        End If

        ' check if we wish to proceed with the remove
        If (YesNo("WARNING - Removing a job checklist cannot be undone." & vbNewLine & vbNewLine & "Are you sure you wish to remove this job checklist?",
            "Remove job checklist?")) Then

            ' remove checklist
            If (MySQLExecute("DELETE FROM TextItems WHERE JobID = " & JobID & " AND TextItemID = " & TextItemID & " AND Class = 'AA'", False, "", False)) Then
                ' PrepMe rebuilds the list and resets CurrentTextItemID to 0, so the removed
                ' checklist's grid is not saved back.
                PrepMe()
                If (AttachmentGrid.Rows.Count > 0) Then
                    MyMsgBox("Job checklist has been removed.", "Automation", False, "")
                Else
                    MyMsgBox("Job checklist has been removed. This job now has no checklists.", "Automation", False, "")
                    ' With no checklists left, the form has nothing to show, so it closes.
                    Close()
                End If
            End If
        End If
    End Sub

    ' handles email button
    Private Sub EmailBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EmailBut.Click
        If Not FormReady Then Exit Sub
        FormReady = False
        EmailClick()
        FormReady = True
    End Sub
    Private Sub EmailClick()

        Dim Paths As String                                                     ' path to attachment
        Dim AttachmentFilePath As String
        Dim Body As String                                                      ' text of email body
        Dim DoHTML As Boolean
        Dim Descrip As String
        Dim ClientEmail As String = ""
        Dim SeparateEmail As String = ""
        Dim CopyEmail As String = ""

        ConfirmEmailAddresses("Invoice", ClientID, "Client", ClientEmail, SeparateEmail, CopyEmail)
        ' An empty client address cancels the email before any values are saved or a PDF is
        ' created.
        If (ClientEmail = "") Then Exit Sub

        ' first save latest values
        SaveValues()

        If (DoCheckLists(JobID)) Then

            ' set up path to saved checklist file
            Descrip = "Job " & JobID & " checklists"
            Paths = AppDotPath() & "\PDF\"
            ' create PDF directory if doesn't exist
            If Not MyDirectoryCreate(Paths) Then
                MyMsgBox("Unable to create folder: " & Paths & vbNewLine & vbNewLine & "PDF cannot be created. Please check the program has appropriate permissions.", "Automation", False, "")
                Exit Sub
            End If
            ' The name is fixed per job, for example job 1234 gives "Job 1234 checklists.pdf" in
            ' the PDF folder. Any earlier file with that name is cleared first.
            AttachmentFilePath = Paths & Descrip & ".pdf"

            ' clear any old files
            If (Not ClearPDF(AttachmentFilePath)) Then Exit Sub

            ' creates checklist PDF file
            PrintCheckLists(JobID, True, AttachmentFilePath, True, CLDetails)

            ' do not use HTML body
            DoHTML = False

            ' The CopyEmail text from ConfirmEmailAddresses goes first in the body, separated from
            ' the fixed text by a blank line.
            Body = CopyEmail
            If Not Body = "" Then Body += vbNewLine + vbNewLine
            Body += Descrip & " attached." & vbNewLine & vbNewLine & "This email and attachment were automatically generated by Automation."

            ' sends email with PDF attached
            If (ValidPDF(AttachmentFilePath)) Then
                ' An empty return string from MySendEmail means the send succeeded. Only then is
                ' the client note created.
                If (MySendEmail(ClientName, ClientEmail, Descrip & " from " & Glob.GlobModule.Sitename, Body, AttachmentFilePath, SeparateEmail, False, DoHTML, "", "", Nothing) = "") Then
                    ' save note to client note queue that email has been sent
                    CreateGeneralNote(ClientID, Descrip & " emailed to client", AttachmentFilePath, True, "Email", "", JoinEmails(ClientEmail, SeparateEmail))
                    MyMsgBox(Descrip & " emailed successfully.", "Automation", False, "")
                    Exit Sub
                End If
                MyMsgBox("Failed to email checklists.", "Automation", False, "")
            End If

        End If

    End Sub

    ' handles cancel button
    Private Sub CancelBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelBut.Click
        ' Cancel closes without SaveValues, so edits made since the last save are not stored.
        Close()
    End Sub

    ' handles OK button
    Private Sub OKBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKBut.Click
        SaveValues()
        SaveOriginalValues()
        Close()
    End Sub

    ' do nothing on active grid click
    Private Sub ActiveGrid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ActiveGrid.Click
    End Sub

    ' cell click event
    Private Sub ActiveGrid_CellClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellClickEventArgs) Handles ActiveGrid.CellClick

        ' skip heading lines
        If ActiveGrid.CellValues(e.RowIndex, 1) = False Then

            ' Clicks on columns other than 3 to 5 are ignored.
            Select Case (e.ColIndex)
                Case 3 : SetTick(e.RowIndex, 1)
                Case 4 : SetTick(e.RowIndex, 2)
                Case 5 : SetTick(e.RowIndex, 3)
            End Select
        End If

    End Sub
End Class
