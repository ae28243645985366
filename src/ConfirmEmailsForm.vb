''' <summary>
''' Lets the user choose the To and CC recipients for an email to the client or supplier identified
''' by CORS and TheID. CORS, TheID and WhatIsIt must be set before PrepMe runs, because PrepMe reads
''' them. PrepMe shows the party's name, builds and loads the recipient grid, and shows the
''' extra-note box only when HaveEmailTemplate is false for WhatIsIt. OK joins the ticked addresses
''' into semicolon-separated lists and passes them, with the note, to SetConfirmedEmailAddresses,
''' then closes with DialogResult.OK. Cell clicks on the grid are passed to Grid_CheckClick.
''' </summary>
Public Class ConfirmEmailsForm
    Inherits MyBaseFormClass
    Public CORS As String
    Public TheID As Integer
    Public WhatIsIt As String

    ''' <summary>
    ''' These are grid column indexes. Column 0 holds the ID header set in SetupEmailsGrid, so these
    ''' values must match the order of that array.
    ''' </summary>
    Dim Col_Email As Integer = 1
    Dim Col_Title As Integer = 2
    Dim Col_To As Integer = 3
    Dim Col_CC As Integer = 4

    Private Sub ConfirmEmailsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Public Overrides Sub PrepMe()
        If CORS = "Client" Then TheCORS.Text = GetClient(TheID)
        If CORS = "Supplier" Then TheCORS.Text = GetSupplier(TheID, False)
        SetupEmailsGrid()
        RefreshEmailsGrid()
        AddNoteBox.Text = ""
        If HaveEmailTemplate(WhatIsIt) Then
            AddNoteLabel.Visible = False
            AddNoteBox.Visible = False
            SpellCheckBut.Visible = False
            Me.Height = 380
        Else
            AddNoteLabel.Visible = True
            AddNoteBox.Visible = True
            SpellCheckBut.Visible = True
            Me.Height = 500
        End If
    End Sub

    Private Sub SetupEmailsGrid()
        SetupGridFromArray(EmailsGrid, {"ID", "Email address", "Title", "^To", "^CC"})
    End Sub

    Private Sub RefreshEmailsGrid()
        Dim dt As DataTable = Nothing
        Dim LinkType As String
        WaitOn()
        ' Setting the row count to 1 keeps only row 0, which is reserved for the company's own
        ' address from the Clients or Suppliers table.
        EmailsGrid.Rows.Count = 1
        ' the first one, 'Company Email'
        If MySQLQuickQuery("SELECT Email FROM " + CORS + "s" + " WHERE " + CORS + "ID = " + CStr(TheID), dt, False) Then
            EmailsGrid.Cells(0, Col_Email).Value = dt.Rows(0).Item("Email")
        End If
        CleanupDT(dt)
        ' The company address is ticked as To by default and is never ticked as CC.
        SetCheck(EmailsGrid, 0, Col_To, True)
        SetCheck(EmailsGrid, 0, Col_CC, False)
        'now the rest, if there are any
        LinkType = ""
        If CORS = "Client" Then LinkType = "C"
        If CORS = "Supplier" Then LinkType = "S"
        If MySQLQuickQuery("Select * from EMS WHERE EMType = 'E' AND LinkType = '" + LinkType + "' AND LinkID = " _
                & CStr(TheID) _
                & " ORDER BY EMNum", dt, False) Then
            For Each dr As DataRow In dt.Rows
                ' The record with EMNum 1 supplies only the title for row 0. Every other record
                ' adds a new row, unticked for To, with CC taken from the record's CC column.
                If dr.Item("EMNum") = 1 Then
                    EmailsGrid.Cells(0, Col_Title).Value = dr.Item("EMTitle")
                Else
                    EmailsGrid.Rows.Add()
                    Dim i As Integer = EmailsGrid.Rows.Count - 1
                    EmailsGrid.Cells(i, Col_Email).Value = dr.Item("EMValue")
                    EmailsGrid.Cells(i, Col_Title).Value = dr.Item("EMTitle")
                    SetCheck(EmailsGrid, i, Col_To, False)
                    SetCheck(EmailsGrid, i, Col_CC, CBool(dr.Item("CC")))
                End If
            Next
        End If
        ' Rows with a blank title get a 1-based label, so row 2 becomes "Email 3".
        For i = 0 To EmailsGrid.Rows.Count - 1
            If EmailsGrid.Cells(i, Col_Title).Value = "" Then EmailsGrid.Cells(i, Col_Title).Value = "Email " + (i + 1).ToString
        Next
        WaitOff()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Dim i As Integer
        Dim strToEmails As String = ""
        Dim strCCEmails As String = ""
        For i = 0 To EmailsGrid.Rows.Count - 1
            If EmailsGrid.Cells(i, Col_To).Value = True Then
                ' A semicolon goes only between addresses, so two ticked rows give "a;b".
                If Not strToEmails = "" Then strToEmails += ";"
                strToEmails &= EmailsGrid.Cells(i, Col_Email).Value
            End If
            If EmailsGrid.Cells(i, Col_CC).Value = True Then
                If Not strCCEmails = "" Then strCCEmails += ";"
                strCCEmails &= EmailsGrid.Cells(i, Col_Email).Value
            End If
        Next
        ' The CC list may be empty, but at least one To address is required. Without one, the
        ' dialog stays open.
        If strToEmails = "" Then
            MyMsgBox("You must select at least one To email address.", "Automation", False, "")
            Exit Sub
        End If
        SetConfirmedEmailAddresses(strToEmails, strCCEmails, AddNoteBox.Text)
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub SpellCheckBut_Click(sender As Object, e As EventArgs) Handles SpellCheckBut.Click
        DoSpellCheck(AddNoteBox)
    End Sub

    Private Sub EmailsGrid_Click(sender As Object, e As EventArgs) Handles EmailsGrid.Click

    End Sub

    Private Sub EmailsGrid_CellClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellClickEventArgs) Handles EmailsGrid.CellClick
        Grid_CheckClick(EmailsGrid, e.RowIndex, e.ColIndex)
    End Sub

End Class
