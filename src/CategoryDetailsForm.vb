' Edits one category record held in the form's bound fields, with an optional markup rule that is
' only offered for "Parts" categories. PrepMe fills the combos and parent list and sets the locks,
' then restores combo selections from the stored numeric fields before CheckAppliesTo and
' DoMarkupCheck settle what is visible and enabled. On OK, RecordOK validates the input and copies
' the combo choices back into the stored markup fields, then UpdateForm saves and SetFullCategory
' runs on the resulting ID. Change handlers re-run the dependent logic whenever the markup box,
' AppliesTo or the parent combo changes.
Imports Automation.Glob

Public Class CategoryDetailsForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' Unticking clears the stored markup fields so the record saves with no markup, and PrepMe
    ''' later reads an empty MarkupAmt as "markup off"; the combos are only disabled, not reset.
    ''' </summary>
    Private Sub DoMarkupCheck()
        Dim TheState As Boolean

        TheState = MarkupCheck.Checked()

        If TheState = False Then
            MarkupDP.Text = ""
            MarkupAmt.Text = ""
            MarkupLM.Text = ""
            MarkupTW.Text = ""
        End If
        MarkupDPCombo.Enabled = TheState
        MarkupAmt.Enabled = TheState
        MarkupLMCombo.Enabled = TheState
        MarkupTWCombo.Enabled = TheState
    End Sub

    ''' <summary>
    ''' The item numbers, not the labels, are what end up in MarkupDP, MarkupLM and MarkupTW: 1 or 2
    ''' for %/$, -1 or 1 for less/more, 1 or 2 for the price base. InitComboValues matches these
    ''' numbers back to a selection.
    ''' </summary>
    Private Sub LoadTheCombos()

        MarkupDPCombo.Items.Clear()
        MarkupDPCombo.Items.Add(New MyComboItem("%", 1))
        MarkupDPCombo.Items.Add(New MyComboItem("$", 2))

        MarkupLMCombo.Items.Clear()
        MarkupLMCombo.Items.Add(New MyComboItem("Less than", -1))
        MarkupLMCombo.Items.Add(New MyComboItem("More than", 1))

        MarkupTWCombo.Items.Clear()
        MarkupTWCombo.Items.Add(New MyComboItem("Cost price", 1))
        MarkupTWCombo.Items.Add(New MyComboItem("Zalveno RRP", 2))
    End Sub

    Public Overrides Sub PrepMe()

        LoadTheCombos()

        LoadSubs(SubCombo, "Categories", "CategoryID", "Category", CInt(CategoryID.Text), True, "", True, False, "", "", "")
        FindComboNumberValue(SubCombo, GetInteger(SubOfID.Text))

        SubCombo.Enabled = True
        If ValidID(CategoryID.Text) Then
            ' A category that already has children is not allowed to move under a different
            ' parent, so the parent combo is disabled once any row names it as SubOfID.
            If MySQLCheckQuery("Select * from Categories WHERE SubOfID = " & GetInteger(CategoryID.Text), False) Then
                SubCombo.Enabled = False
            End If
            ' Subcategories inherit AppliesTo from their parent, and system categories are fixed,
            ' so in both cases AppliesTo is locked.
            MyLock(AppliesTo, ValidID(SubOfID.Text) Or IsSystem.Checked)
        Else
            MyLock(AppliesTo, False)
        End If

        MyLock(Category, IsSystem.Checked)
        MyLock(SubCombo, IsSystem.Checked)
        MyLock(IsHidden, IsSystem.Checked)

        InitComboValues()
        CheckAppliesTo()

        ' Markup counts as on exactly when an amount was stored; DoMarkupCheck then enables or
        ' clears the other fields to match.
        If MarkupAmt.Text <> "" Then
            MarkupCheck.Checked = True
        Else
            MarkupCheck.Checked = False
        End If
        DoMarkupCheck()
    End Sub

    Private Sub InitComboValues()
        FindComboNumberValue(MarkupDPCombo, GetInteger(MarkupDP.Text))
        FindComboNumberValue(MarkupLMCombo, GetInteger(MarkupLM.Text))
        FindComboNumberValue(MarkupTWCombo, GetInteger(MarkupTW.Text))
    End Sub

    ''' <summary>
    ''' For any grouping other than "Parts", the markup frame is hidden and the box is unticked,
    ''' which through CheckedChanged clears the markup fields so none are saved.
    ''' </summary>
    Private Sub CheckAppliesTo()
        Dim TheState As Boolean

        If AppliesTo.Text = "" Then
            AppliesTo.Text = "Parts"        'Default grouping
        End If

        TheState = AppliesTo.Text = "Parts"
        MarkupFrame.Visible() = TheState
        If TheState = False Then
            MarkupCheck.Checked() = False
        End If
    End Sub

    Public Overrides Sub MyEvent(ByVal what As String, ByVal id As Object)

    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Function RecordOK() As Boolean
        Dim ParentCategoryID As Integer
        Dim CatID As Integer

        ' Only new records are refused here; existing Services categories still pass because their
        ' CategoryID is valid.
        If Organisation = "Zalveno" And AppliesTo.Text = "Services" And Not ValidID(CategoryID.Text) Then
            MyMsgBox("You cannot create new service categories, you must use the existing Zalveno service categories.", "Automation", False, "")
            Return False
        End If

        '**Get values from fields and check
        If Category.Text = "" Then
            MyMsgBox("The category must have a name.", "Automation", False, "")
            MyControlFocus(Category)
            Return False
        End If

        ' Invalid IDs become 0 so the SQL stays well formed. With CatID 0, "CategoryID <> 0"
        ' excludes nothing, so a new name is checked against every sibling. Uniqueness is scoped
        ' to the same AppliesTo and the same parent, so two different parents may each have a
        ' child with the same name.
        CatID = GetInteger(CategoryID.Text)               'Zero if new
        If ValidID(CatID) = False Then CatID = 0

        ParentCategoryID = GetInteger(SubOfID.Text)                      'Zero if not a sub-category
        If ValidID(ParentCategoryID) = False Then ParentCategoryID = 0

        'Check the category name is unique
        If MySQLCheckQuery("Select * from Categories WHERE Category = " & CreateMySQLQueryString(Category.Text) & " AND AppliesTo = " & CreateMySQLQueryString(AppliesTo.Text) & " AND SubOfID = " & ParentCategoryID & " AND CategoryID <> " & CatID, False) Then
            MyMsgBox("There is already a " & AppliesTo.Text & " category with this name. Please enter a unique name.", "Automation", False, "")
            MyControlFocus(Category)
            Return False
        End If

        '**Check the markup fields
        If MarkupCheck.Checked Then
            If IsNumeric(MarkupAmt.Text) = False Then
                MyMsgBox("Invalid markup amount.", "Automation", False, "")
                MyControlFocus(MarkupAmt)
                Return False
            End If

            If MarkupDPCombo.SelectedIndex = -1 Then
                MyMsgBox("Invalid markup selection.", "Automation", False, "")
                Return False
            End If
            ' The selected numbers are copied into the stored text fields only at this point, so
            ' UpdateForm saves the codes the combos represent.
            MarkupDP.Text = MarkupDPCombo.Items(MarkupDPCombo.SelectedIndex).IntValue.ToString

            If MarkupLMCombo.SelectedIndex = -1 Then
                MyMsgBox("Invalid markup selection.", "Automation", False, "")
                Return False
            End If
            MarkupLM.Text = MarkupLMCombo.Items(MarkupLMCombo.SelectedIndex).IntValue.ToString

            If MarkupTWCombo.SelectedIndex = -1 Then
                MyMsgBox("Invalid markup selection.", "Automation", False, "")
                Return False
            End If
            MarkupTW.Text = MarkupTWCombo.Items(MarkupTWCombo.SelectedIndex).IntValue.ToString
        End If

        Return True
    End Function

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Dim CatID As Integer

        If RecordOK() = False Then Exit Sub

        If UpdateForm(Me, False, False) = True Then
            ' SetFullCategory needs the ID that UpdateForm has written into CategoryID for a new
            ' record, so it runs only after a successful save.
            SaveOriginalValues()
            CatID = GetInteger(CategoryID.Text)             'There will be an ID now
            SetFullCategory(CatID)
            FinishForm(Me, "", 0)
        End If
    End Sub

    Private Sub MarkupCheck_CheckedChanged(sender As Object, e As EventArgs) Handles MarkupCheck.CheckedChanged
        DoMarkupCheck()
    End Sub

    Private Sub SubCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SubCombo.SelectedIndexChanged
        Dim ThisDataTable As DataTable = Nothing

        ' A valid parent ID makes this a subcategory, which must share its parent's AppliesTo, so
        ' the value is read from the parent row and locked.
        SubOfID.Text = SubCombo.Items(SubCombo.SelectedIndex).IntValue.ToString

        'If it's a subcategory then Appliesto must be the same on all
        If ValidID(SubOfID.Text) Then
            MyLock(AppliesTo, True)
            If MySQLQuickQuery("Select AppliesTo from Categories WHERE CategoryID = " & GetInteger(SubOfID.Text), ThisDataTable, False) Then
                AppliesTo.Text = ThisDataTable.Rows(0)("AppliesTo")
            End If
            CleanupDT(ThisDataTable)
        Else
            MyLock(AppliesTo, False)
        End If
    End Sub

    Private Sub CategoryDetailsForm_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub AppliesTo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AppliesTo.SelectedIndexChanged
        CheckAppliesTo()
    End Sub
End Class
