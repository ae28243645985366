''' <summary>
''' Edits up to six values of one kind (EMType "E", "M", "P" or "C") that belong to one owner
''' record, named by LinkType and LinkID. A caller must call SetEMS first: it stores those keys and
''' the default value, relabels the form and runs LoadEMS, which fills the numbered slot rows from
''' the EMS table. Slots are reached by building control names such as "EMValueBox3", so the
''' per-slot loops run 1 to NEMS against controls named that way. On OK, SaveEMS checks the slots,
''' collects a DELETE, an owner-table UPDATE and EMS INSERTs into one SQL string for a single
''' MySQLExecute, and copies the default into the open dependent details form. TextChanged, focus
''' and CheckedChanged handlers keep placeholder titles and the default check box consistent while
''' the user edits.
''' </summary>
Public Class EMSDetailsForm

    ''' <summary>
    ''' Kind of value being edited. It selects the labels, the placeholder titles, the owner column
    ''' that holds the default, and whether CC boxes show. Any other code leaves the labels
    ''' unchanged and gives empty placeholder titles.
    ''' </summary>
    Private EMType As String
    ''' <summary>
    ''' Owner kind: "C", "S" or "E" map to the Clients, Suppliers and Employees tables. It also
    ''' decides which dependent form type is refreshed.
    ''' </summary>
    Private LinkType As String
    ''' <summary>
    ''' Key of the owner row. It is written into the SQL text and compared with the ID shown on the
    ''' dependent form.
    ''' </summary>
    Private LinkID As Integer
    ''' <summary>
    ''' Value of the default slot. It comes from the caller rather than from EMS, because SaveEMS
    ''' writes the default value into the owner table's column. It is replaced by the trimmed
    ''' default on each successful save.
    ''' </summary>
    Private DefaultValue As String

    ''' <summary>
    ''' Stays False until the first activation, so focus changes before the dialog is active cannot
    ''' close it.
    ''' </summary>
    Private ReadyToClose As Boolean = False

    ''' <summary>
    ''' Number of slot rows. The slot loops and LoadEMS's EMNum range check both depend on it.
    ''' </summary>
    Private Const NEMS As Integer = 6

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Must run before anything else, because every other method reads the fields set here. CInt
    ''' throws OverflowException if LID lies outside the Integer range.
    ''' </summary>
    Public Sub SetEMS(ByVal EMT As String, ByVal LT As String, ByVal LID As Long, ByVal DV As String)
        EMType = EMT
        LinkType = LT
        LinkID = CInt(LID)
        DefaultValue = DV
        If EMType = "E" Then
            Text = "Email addresses"
            MainLabel.Text = "Email address"
            TitleLabel.Text = "Title (optional)"
        ElseIf EMType = "M" Then
            Text = "Mobile numbers"
            MainLabel.Text = "Mobile number"
            TitleLabel.Text = "Title (optional)"
        ElseIf EMType = "P" Then
            Text = "Phone numbers"
            MainLabel.Text = "Phone number"
            TitleLabel.Text = "Title (optional)"
        ElseIf EMType = "C" Then
            Text = "Contacts"
            MainLabel.Text = "Contact number"
            TitleLabel.Text = "Name/relationship"
        End If
        ' Loading comes last because SetCC and the placeholder titles read EMType.
        LoadEMS()
    End Sub

    ''' <summary>
    ''' Resets every slot before a load, so rows from an earlier load cannot survive when the query
    ''' returns fewer rows.
    ''' </summary>
    Private Sub ResetEMS()
        For i As Integer = 1 To NEMS
            SetTextBoxValueByName(Me, "EMValueBox" & i.ToString, "")
            SetTextBoxValueByName(Me, "EMTitleBox" & i.ToString, "")
            SetCheckBoxValueByName(Me, "DefaultCheck" & i.ToString, False)
            SetCheckBoxValueByName(Me, "CCCheck" & i.ToString, False)
        Next
    End Sub

    ''' <summary>
    ''' Placeholder title for slot i. For example, EMType "M" and i = 2 give "Mobile 2". A title
    ''' equal to this counts as no title: it is drawn gray, cleared on focus and stored blank by
    ''' SaveEMS.
    ''' </summary>
    Private Function GetDefaultTitle(ByVal i As Long) As String
        If EMType = "E" Then
            GetDefaultTitle = ("Email " & i)
        ElseIf EMType = "M" Then
            GetDefaultTitle = ("Mobile " & i)
        ElseIf EMType = "P" Then
            GetDefaultTitle = ("Phone " & i)
        ElseIf EMType = "C" Then
            GetDefaultTitle = ("Contact " & i)
        Else
            GetDefaultTitle = ""
        End If
    End Function

    ''' <summary>
    ''' Gives each slot that has a value but no title its placeholder. Slots without a value are
    ''' left untouched.
    ''' </summary>
    Private Sub SetDefaultTitles()
        For i As Integer = 1 To NEMS
            If GetTextBoxValueByName(Me, "EMValueBox" & i.ToString) <> "" Then
                If GetTextBoxValueByName(Me, "EMTitleBox" & i.ToString) = "" Then
                    SetTextBoxValueByName(Me, "EMTitleBox" & i.ToString, GetDefaultTitle(i))
                End If
            End If
        Next
    End Sub

    Private Sub LoadEMS()
        Dim sqlstring As String
        Dim dt As DataTable = Nothing
        Dim dr As DataRow
        Dim thisnum As Integer

        ResetEMS()

        ' Rows arrive in EMNum order, so if two rows share a number, the later one overwrites that
        ' slot.
        sqlstring = "Select * from EMS WHERE EMType = '" & EMType & "' AND LinkType = '" & LinkType & "' AND LinkID = " &
            LinkID & " ORDER BY EMNum"

        ' When MySQLQuickQuery returns False, the table is not read and the slots stay blank. The
        ' default value and the default check below are still applied.
        If MySQLQuickQuery(sqlstring, dt, False) Then
            With dt
                For i As Integer = 0 To .Rows.Count - 1
                    dr = dt.Rows(i)
                    ' EMNum picks the slot directly. Numbers outside 1..NEMS are skipped, so such
                    ' rows never appear on the form.
                    thisnum = dr("emnum")
                    If thisnum >= 1 And thisnum <= NEMS Then
                        SetTextBoxValueByName(Me, "EMValueBox" & thisnum.ToString, dr("emvalue"))
                        SetTextBoxValueByName(Me, "EMTitleBox" & thisnum.ToString, dr("emtitle"))
                        ' CC is only ever set here. A row whose cc column holds anything other
                        ' than 1 leaves the box as ResetEMS left it.
                        If dr("cc") = 1 Then
                            SetCheckBoxValueByName(Me, "CCCheck" & thisnum.ToString, True)
                        End If
                    End If
                Next
            End With
        End If
        CleanupDT(dt)
        ' Slot 1 always receives the caller's value, overwriting any EMNum 1 row, because SaveEMS
        ' stores only the default's title under EMNum 1. Setting the text fires
        ' EMValueBox1_TextChanged, which adds a placeholder title if none was loaded.
        EMValueBox1.Text = DefaultValue
        ' This raises CheckDefault for slot 1. With a value, it unchecks the other defaults and
        ' CC1; with a blank value, it undoes the check.
        DefaultCheck1.Checked = True
        SetDefaultTitles()
        ' Runs after the values are in place, so the CC boxes are shown only for emails whatever
        ' was loaded.
        SetCC()
    End Sub

    ''' <summary>
    ''' Shows the CC boxes and their label only for email. Names that match no control are skipped.
    ''' </summary>
    Private Sub SetCC()
        For i As Integer = 1 To NEMS
            Dim C As Windows.Forms.Control
            C = GetFormControlRef(Me, "CCCheck" & i.ToString)
            If C IsNot Nothing Then
                C.Visible = (EMType = "E")
            End If
        Next
        CCLabel.Visible = (EMType = "E")
    End Sub

    ''' <summary>
    ''' SaveEMS calls this when every value box is blank. It clears the owner column where one is
    ''' mapped and deletes this owner's EMS rows of this type, then blanks the matching field on the
    ''' open dependent form.
    ''' </summary>
    Private Sub WipeValues()
        Dim sqlstring As String = ""
        Dim tablename As String = ""
        Dim linkkey As String = ""
        Dim valuekey As String = ""

        ' Only clients and suppliers with types E, M or P get an UPDATE. For any other
        ' combination, tablename or valuekey stays empty and only the DELETE is added.
        If LinkType = "C" Then
            tablename = "Clients"
            linkkey = "ClientID"
        End If

        If LinkType = "S" Then
            tablename = "Suppliers"
            linkkey = "SupplierID"
        End If

        If EMType = "E" Then valuekey = "Email"
        If EMType = "M" Then valuekey = "Mobile"
        If EMType = "P" Then valuekey = "Phone"

        If tablename <> "" And valuekey <> "" Then
            AddToBatchSQL("UPDATE " & tablename & " SET " & valuekey & " = '' WHERE " & linkkey & " = " & LinkID, sqlstring, False, False)
        End If

        AddToBatchSQL("DELETE FROM EMS WHERE EMType = '" & EMType & "' AND LinkType = '" & LinkType & "' AND LinkID = " & LinkID, sqlstring, False, False)
        If sqlstring <> "" Then MySQLExecute(sqlstring, False, "EMS", False)

        ' The dependent form changes only when it is a ClientDetailsForm showing the same ID. A
        ' details form open on another record keeps its fields.
        If LinkType = "C" Then
            Dim DepForm As Form = GetDependentFormRef(Me)
            Select Case True
                Case TypeOf DepForm Is ClientDetailsForm
                    With DirectCast(DepForm, ClientDetailsForm)
                        If GetInteger(.ClientID.Text) = LinkID Then
                            If EMType = "E" Then
                                .Email.Text = ""
                            End If
                            If EMType = "M" Then
                                .Mobile.Text = ""
                            End If
                        End If
                    End With
            End Select
        End If

        ' Same rule for suppliers, where the cleared fields are Email and Phone.
        If LinkType = "S" Then
            Dim DepForm As Form = GetDependentFormRef(Me)
            Select Case True
                Case TypeOf DepForm Is SupplierDetailsForm
                    With DirectCast(DepForm, SupplierDetailsForm)
                        If GetInteger(.SupplierID.Text) = LinkID Then
                            If EMType = "E" Then
                                .Email.Text = ""
                            End If
                            If EMType = "P" Then
                                .Phone.Text = ""
                            End If
                        End If
                    End With
            End Select
        End If

        ' For employees, only the Contact field is cleared, and only for EMType "C".
        If LinkType = "E" Then
            Dim DepForm As Form = GetDependentFormRef(Me)
            Select Case True
                Case TypeOf DepForm Is EmployeeDetailsForm
                    With DirectCast(DepForm, EmployeeDetailsForm)
                        If GetInteger(.EmployeeID.Text) = LinkID Then
                            If EMType = "C" Then
                                .Contact.Text = ""
                            End If
                        End If
                    End With
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Returns False after showing a message when a check fails; no SQL has been built at that
    ''' point. Returns True after a wipe or a full save.
    ''' </summary>
    Private Function SaveEMS() As Boolean
        Dim sqlstring As String = ""
        Dim em As String = ""
        Dim emt As String = ""
        Dim AllBlank As Boolean = True
        Dim DefaultCount As Integer = 0
        Dim DefaultNum As Integer = 0
        Dim CCCount As Integer = 0
        Dim tablename As String = ""
        Dim linkkey As String = ""
        Dim valuekey As String = ""
        Dim thisvalue As String
        Dim thistitle As String
        Dim cc As Integer
        Dim count As Integer

        ' Values are trimmed for this test, so a slot holding only spaces counts as blank.
        For i As Integer = 1 To NEMS
            If Trim(GetTextBoxValueByName(Me, "EMValueBox" & i.ToString())) <> "" Then
                AllBlank = False
            End If
        Next

        ' When everything is blank, no default is required: the owner's values are wiped instead.
        If AllBlank Then
            WipeValues()
            SaveEMS = True
            Exit Function
        End If

        ' DefaultNum ends as the last checked slot. It is only used once DefaultCount is known to
        ' be 1.
        For i As Integer = 1 To NEMS
            If GetCheckBoxValueByName(Me, "DefaultCheck" & i.ToString()) Then
                DefaultCount += 1
                DefaultNum = i
            End If
        Next

        If DefaultCount = 0 Then
            MyMsgBox("You have not set a default.", "Automation", False, "")
            SaveEMS = False
            Exit Function
        ElseIf DefaultCount > 1 Then
            MyMsgBox("You cannot have more than 1 default.", "Automation", False, "")
            SaveEMS = False
            Exit Function
        ElseIf Trim(GetTextBoxValueByName(Me, "EMValueBox" & DefaultNum.ToString())) = "" Then
            MyMsgBox("Your default must have a value.", "Automation", False, "")
            SaveEMS = False
            Exit Function
        End If

        ' A CC slot may not be the default and must hold text. This value test compares the
        ' untrimmed text.
        For i As Integer = 1 To NEMS
            If GetCheckBoxValueByName(Me, "CCCheck" & i.ToString()) Then
                CCCount += 1
                If GetCheckBoxValueByName(Me, "DefaultCheck" & i.ToString()) Then
                    MyMsgBox("You cannot have the default also flagged for CC.", "Automation", False, "")
                    SaveEMS = False
                    Exit Function
                ElseIf GetTextBoxValueByName(Me, "EMValueBox" & i.ToString()) = "" Then
                    MyMsgBox("Your CC must have a value.", "Automation", False, "")
                    SaveEMS = False
                    Exit Function
                End If
            End If
        Next

        ' Unlike WipeValues, employees are mapped here, and EMType "C" maps to the Contact column.
        If (LinkType = "C") Then
            tablename = "Clients"
            linkkey = "ClientID"
        End If

        If (LinkType = "S") Then
            tablename = "Suppliers"
            linkkey = "SupplierID"
        End If

        If (LinkType = "E") Then
            tablename = "Employees"
            linkkey = "EmployeeID"
        End If

        If (EMType = "E") Then valuekey = "Email"
        If (EMType = "M") Then valuekey = "Mobile"
        If (EMType = "P") Then valuekey = "Phone"
        If (EMType = "C") Then valuekey = "Contact"

        ' Existing rows are deleted and the whole set is reinserted, so EMNum values are
        ' renumbered on every save.
        AddToBatchSQL("DELETE FROM EMS WHERE EMType = '" & EMType & "' AND LinkType = '" & LinkType & "' AND LinkID = " & LinkID, sqlstring, False, False)

        ' count starts at 1 because EMNum 1 is reserved for the default's title row. The other
        ' filled slots take 2, 3 and so on.
        count = 1

        For i As Integer = 1 To NEMS
            If GetCheckBoxValueByName(Me, "DefaultCheck" & i.ToString()) Then
                em = Trim(GetTextBoxValueByName(Me, "EMValueBox" & i.ToString()))
                ' DefaultValue is updated here so the dependent form can receive the same trimmed
                ' value after the batch runs.
                DefaultValue = em
                ' The default's value goes into the owner table's column, not into EMS.
                ' CreateMySQLQueryString supplies the SQL literal for the user text.
                AddToBatchSQL("UPDATE " & tablename & " SET " & valuekey & " = " & CreateMySQLQueryString(em) & " WHERE " & linkkey & " = " & LinkID,
                                  sqlstring, False, False)
                em = GetTextBoxValueByName(Me, "EMTitleBox" & i.ToString())
                ' A placeholder title is stored as blank, and the EMNum 1 row is only added when a
                ' real title exists. On reload, slot 1 then gets a fresh placeholder.
                If em = GetDefaultTitle(i) Then em = ""
                If em <> "" Then
                    AddToBatchSQL(
                    "INSERT INTO EMS (EMType,LinkType,LinkID,EMNum,EMTitle) VALUES (" & "'" & EMType & "'" & "," & "'" & LinkType & "'" & "," & LinkID & ",1," & CreateMySQLQueryString(em) & ")", sqlstring, False, False)
                End If
            End If
        Next

        ' Non-default filled slots are packed in slot order. Example: with the default in slot 3
        ' and values in slots 1 and 5, slot 1 becomes EMNum 2 and slot 5 becomes EMNum 3. On
        ' reload they appear in slots 2 and 3, with the default in slot 1.
        For i As Integer = 1 To NEMS
            If Not GetCheckBoxValueByName(Me, "DefaultCheck" & i.ToString()) Then
                em = Trim(GetTextBoxValueByName(Me, "EMValueBox" & i.ToString()))
                If em <> "" Then
                    count += 1
                    thisvalue = em
                    emt = Trim(GetTextBoxValueByName(Me, "EMTitleBox" & i.ToString()))
                    ' Because placeholders are stored blank, slot 5's "Email 5" from that example
                    ' reloads into slot 3 as "Email 3".
                    If emt = GetDefaultTitle(i) Then emt = ""
                    If GetCheckBoxValueByName(Me, "CCCheck" & i.ToString()) Then
                        cc = 1
                    Else
                        cc = 0
                    End If
                    AddToBatchSQL(
                    "INSERT INTO EMS (EMType,LinkType,LinkID,EMNum,EMValue,EMTitle,CC) VALUES (" & "'" & EMType & "'" & "," & "'" & LinkType & "'" & "," & LinkID & "," & count & "," & CreateMySQLQueryString(thisvalue) & "," & CreateMySQLQueryString(emt) & "," & cc & ")",
                    sqlstring, False, False)
                End If
            End If
        Next

        ' The whole batch runs in this one call, after every check has passed.
        If sqlstring <> "" Then MySQLExecute(sqlstring, False, "EMS", False)

        ' Refreshes the open dependent form with the saved default only if it shows the same
        ' record. For mobiles, ShowMobileTitle is also called.
        If LinkType = "C" Then
            Dim DepForm As Form = GetDependentFormRef(Me)
            Select Case True
                Case TypeOf DepForm Is ClientDetailsForm
                    With DirectCast(DepForm, ClientDetailsForm)
                        If GetInteger(.ClientID.Text) = LinkID Then
                            If EMType = "E" Then
                                .Email.Text = DefaultValue
                            End If
                            If EMType = "M" Then
                                .Mobile.Text = DefaultValue
                                .ShowMobileTitle()
                            End If
                        End If
                    End With
            End Select
        End If

        If LinkType = "S" Then
            Dim DepForm As Form = GetDependentFormRef(Me)
            Select Case True
                Case TypeOf DepForm Is SupplierDetailsForm
                    With DirectCast(DepForm, SupplierDetailsForm)
                        If GetInteger(.SupplierID.Text) = LinkID Then
                            If EMType = "E" Then
                                .Email.Text = DefaultValue
                            End If
                            If EMType = "P" Then
                                .Phone.Text = DefaultValue
                            End If
                        End If
                    End With
            End Select
        End If

        If LinkType = "E" Then
            Dim DepForm As Form = GetDependentFormRef(Me)
            Select Case True
                Case TypeOf DepForm Is EmployeeDetailsForm
                    With DirectCast(DepForm, EmployeeDetailsForm)
                        If GetInteger(.EmployeeID.Text) = LinkID Then
                            If EMType = "C" Then
                                .Contact.Text = DefaultValue
                            End If
                        End If
                    End With
            End Select
        End If

        SaveEMS = True
    End Function

    ''' <summary>
    ''' Closes without saving, so edits in the boxes are discarded.
    ''' </summary>
    Private Sub CancelBut_Click(ByVal sender As System.Object,
                                ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub OKBut_Click(ByVal sender As System.Object,
                            ByVal e As System.EventArgs) Handles OKBut.Click
        ' The Static flag belongs to this method and blocks re-entry while OKButClick is still
        ' running.
        Static ek As Boolean
        If ek Then Exit Sub
        ek = True
        OKButClick()
        ek = False
    End Sub

    ''' <summary>
    ''' Saves only when the dependent form is the details form for LinkType and shows record LinkID.
    ''' A failed save returns with the dialog open so the user can correct it. In every other case
    ''' the dialog closes; when no matching form is found, that means closing without saving.
    ''' </summary>
    Private Sub OKButClick()
        If LinkType = "C" Then
            Dim DepForm As Form = GetDependentFormRef(Me)
            Select Case True
                Case TypeOf DepForm Is ClientDetailsForm
                    With DirectCast(DepForm, ClientDetailsForm)
                        If GetInteger(.ClientID.Text) = LinkID Then
                            If Not SaveEMS() Then Exit Sub
                        End If
                    End With
            End Select
        End If

        If LinkType = "S" Then
            Dim DepForm As Form = GetDependentFormRef(Me)
            Select Case True
                Case TypeOf DepForm Is SupplierDetailsForm
                    With DirectCast(DepForm, SupplierDetailsForm)
                        If GetInteger(.SupplierID.Text) = LinkID Then
                            If Not SaveEMS() Then Exit Sub
                        End If
                    End With
            End Select
        End If

        If LinkType = "E" Then
            Dim DepForm As Form = GetDependentFormRef(Me)
            Select Case True
                Case TypeOf DepForm Is EmployeeDetailsForm
                    With DirectCast(DepForm, EmployeeDetailsForm)
                        If GetInteger(.EmployeeID.Text) = LinkID Then
                            If Not SaveEMS() Then Exit Sub
                        End If
                    End With
            End Select
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Grays a title that equals its slot's placeholder so it reads as a hint. Any other text is
    ''' shown in black.
    ''' </summary>
    Private Sub TitleBoxChange(ByVal C As Windows.Forms.Control, ByVal i As Integer)
        If C.Text = GetDefaultTitle(i) Then
            C.ForeColor = Color.Gray
        Else
            C.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' The six TextChanged handlers differ only in the slot number they pass.
    ''' </summary>
    Private Sub EMTitleBox1_TextChanged(sender As Object, e As EventArgs) Handles EMTitleBox1.TextChanged
        TitleBoxChange(sender, 1)
    End Sub

    Private Sub EMTitleBox2_TextChanged(sender As Object, e As EventArgs) Handles EMTitleBox2.TextChanged
        TitleBoxChange(sender, 2)
    End Sub

    Private Sub EMTitleBox3_TextChanged(sender As Object, e As EventArgs) Handles EMTitleBox3.TextChanged
        TitleBoxChange(sender, 3)
    End Sub

    Private Sub EMTitleBox4_TextChanged(sender As Object, e As EventArgs) Handles EMTitleBox4.TextChanged
        TitleBoxChange(sender, 4)
    End Sub

    Private Sub EMTitleBox5_TextChanged(sender As Object, e As EventArgs) Handles EMTitleBox5.TextChanged
        TitleBoxChange(sender, 5)
    End Sub

    Private Sub EMTitleBox6_TextChanged(sender As Object, e As EventArgs) Handles EMTitleBox6.TextChanged
        TitleBoxChange(sender, 6)
    End Sub

    ''' <summary>
    ''' The Static flag is shared by all six check boxes. When CheckDefault changes other default
    ''' boxes, their CheckedChanged events return at once instead of recursing or being undone.
    ''' </summary>
    Private Sub DefaultCheckClick(ByVal C As CheckBox, ByVal i As Integer)
        Static em As Boolean
        If em Then Exit Sub
        em = True
        CheckDefault(C, i)
        em = False
    End Sub

    ''' <summary>
    ''' Checking a slot with text moves the default there, and checking a blank slot is undone.
    ''' Unchecking is also undone, so from the form the default can only be moved, never removed.
    ''' </summary>
    Private Sub CheckDefault(ByVal C As CheckBox, ByVal i As Integer)
        If C.Checked Then
            If Trim(GetTextBoxValueByName(Me, "EMValueBox" & i.ToString())) = "" Then
                C.Checked = False
            Else
                For n As Integer = 1 To NEMS
                    If n <> i Then
                        SetCheckBoxValueByName(Me, "DefaultCheck" & n.ToString(), False)
                    End If
                Next
                ' The new default loses its CC flag, matching the rule SaveEMS enforces.
                SetCheckBoxValueByName(Me, "CCCheck" & i.ToString(), False)
            End If
            Exit Sub
        End If
        If Not C.Checked Then
            C.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The six CheckedChanged handlers differ only in the slot number they pass.
    ''' </summary>
    Private Sub DefaultCheck1_CheckedChanged(sender As Object, e As EventArgs) Handles DefaultCheck1.CheckedChanged
        DefaultCheckClick(sender, 1)
    End Sub

    Private Sub DefaultCheck2_CheckedChanged(sender As Object, e As EventArgs) Handles DefaultCheck2.CheckedChanged
        DefaultCheckClick(sender, 2)
    End Sub

    Private Sub DefaultCheck3_CheckedChanged(sender As Object, e As EventArgs) Handles DefaultCheck3.CheckedChanged
        DefaultCheckClick(sender, 3)
    End Sub

    Private Sub DefaultCheck4_CheckedChanged(sender As Object, e As EventArgs) Handles DefaultCheck4.CheckedChanged
        DefaultCheckClick(sender, 4)
    End Sub

    Private Sub DefaultCheck5_CheckedChanged(sender As Object, e As EventArgs) Handles DefaultCheck5.CheckedChanged
        DefaultCheckClick(sender, 5)
    End Sub

    Private Sub DefaultCheck6_CheckedChanged(sender As Object, e As EventArgs) Handles DefaultCheck6.CheckedChanged
        DefaultCheckClick(sender, 6)
    End Sub

    ''' <summary>
    ''' Clears the placeholder on entry so the user types into an empty box. sender is used
    ''' late-bound, which relies on Option Strict being off.
    ''' </summary>
    Private Sub EMTitleBox1_GotFocus(sender As Object, e As EventArgs) Handles EMTitleBox1.GotFocus
        If sender.Text = GetDefaultTitle(1) Then
            sender.text = ""
        End If
    End Sub

    Private Sub EMTitleBox2_GotFocus(sender As Object, e As EventArgs) Handles EMTitleBox2.GotFocus
        If sender.Text = GetDefaultTitle(2) Then
            sender.text = ""
        End If
    End Sub

    Private Sub EMTitleBox3_GotFocus(sender As Object, e As EventArgs) Handles EMTitleBox3.GotFocus
        If sender.Text = GetDefaultTitle(3) Then
            sender.text = ""
        End If
    End Sub

    Private Sub EMTitleBox4_GotFocus(sender As Object, e As EventArgs) Handles EMTitleBox4.GotFocus
        If sender.Text = GetDefaultTitle(4) Then
            sender.text = ""
        End If
    End Sub

    Private Sub EMTitleBox5_GotFocus(sender As Object, e As EventArgs) Handles EMTitleBox5.GotFocus
        If sender.Text = GetDefaultTitle(5) Then
            sender.text = ""
        End If
    End Sub

    Private Sub EMTitleBox6_GotFocus(sender As Object, e As EventArgs) Handles EMTitleBox6.GotFocus
        If sender.Text = GetDefaultTitle(6) Then
            sender.text = ""
        End If
    End Sub

    ''' <summary>
    ''' Restores the placeholder when the user leaves the title empty in a slot that has a value. A
    ''' slot without a value keeps an empty title.
    ''' </summary>
    Private Sub EMTitleBox1_LostFocus(sender As Object, e As EventArgs) Handles EMTitleBox1.LostFocus
        If sender.text = "" And EMValueBox1.Text <> "" Then
            EMTitleBox1.Text = GetDefaultTitle(1)
        End If
    End Sub

    Private Sub EMTitleBox2_LostFocus(sender As Object, e As EventArgs) Handles EMTitleBox2.LostFocus
        If sender.text = "" And EMValueBox2.Text <> "" Then
            EMTitleBox2.Text = GetDefaultTitle(2)
        End If
    End Sub

    Private Sub EMTitleBox3_LostFocus(sender As Object, e As EventArgs) Handles EMTitleBox3.LostFocus
        If sender.text = "" And EMValueBox3.Text <> "" Then
            EMTitleBox3.Text = GetDefaultTitle(3)
        End If
    End Sub

    Private Sub EMTitleBox4_LostFocus(sender As Object, e As EventArgs) Handles EMTitleBox4.LostFocus
        If sender.text = "" And EMValueBox4.Text <> "" Then
            EMTitleBox4.Text = GetDefaultTitle(4)
        End If
    End Sub

    Private Sub EMTitleBox5_LostFocus(sender As Object, e As EventArgs) Handles EMTitleBox5.LostFocus
        If sender.text = "" And EMValueBox5.Text <> "" Then
            EMTitleBox5.Text = GetDefaultTitle(5)
        End If
    End Sub

    Private Sub EMTitleBox6_LostFocus(sender As Object, e As EventArgs) Handles EMTitleBox6.LostFocus
        If sender.text = "" And EMValueBox6.Text <> "" Then
            EMTitleBox6.Text = GetDefaultTitle(6)
        End If
    End Sub

    ''' <summary>
    ''' The first character of a value adds the placeholder title. Emptying the value removes the
    ''' title only while it still equals the placeholder, so a typed title survives.
    ''' </summary>
    Private Sub EMValueBox1_TextChanged(sender As Object, e As EventArgs) Handles EMValueBox1.TextChanged
        If EMValueBox1.Text <> "" And EMTitleBox1.Text = "" Then EMTitleBox1.Text = GetDefaultTitle(1)
        If EMValueBox1.Text = "" And EMTitleBox1.Text = GetDefaultTitle(1) Then EMTitleBox1.Text = ""
    End Sub

    Private Sub EMValueBox2_TextChanged(sender As Object, e As EventArgs) Handles EMValueBox2.TextChanged
        If EMValueBox2.Text <> "" And EMTitleBox2.Text = "" Then EMTitleBox2.Text = GetDefaultTitle(2)
        If EMValueBox2.Text = "" And EMTitleBox2.Text = GetDefaultTitle(2) Then EMTitleBox2.Text = ""
    End Sub

    Private Sub EMValueBox3_TextChanged(sender As Object, e As EventArgs) Handles EMValueBox3.TextChanged
        If EMValueBox3.Text <> "" And EMTitleBox3.Text = "" Then EMTitleBox3.Text = GetDefaultTitle(3)
        If EMValueBox3.Text = "" And EMTitleBox3.Text = GetDefaultTitle(3) Then EMTitleBox3.Text = ""
    End Sub

    Private Sub EMValueBox4_TextChanged(sender As Object, e As EventArgs) Handles EMValueBox4.TextChanged
        If EMValueBox4.Text <> "" And EMTitleBox4.Text = "" Then EMTitleBox4.Text = GetDefaultTitle(4)
        If EMValueBox4.Text = "" And EMTitleBox4.Text = GetDefaultTitle(4) Then EMTitleBox4.Text = ""
    End Sub

    Private Sub EMValueBox5_TextChanged(sender As Object, e As EventArgs) Handles EMValueBox5.TextChanged
        If EMValueBox5.Text <> "" And EMTitleBox5.Text = "" Then EMTitleBox5.Text = GetDefaultTitle(5)
        If EMValueBox5.Text = "" And EMTitleBox5.Text = GetDefaultTitle(5) Then EMTitleBox5.Text = ""
    End Sub

    Private Sub EMValueBox6_TextChanged(sender As Object, e As EventArgs) Handles EMValueBox6.TextChanged
        If EMValueBox6.Text <> "" And EMTitleBox6.Text = "" Then EMTitleBox6.Text = GetDefaultTitle(6)
        If EMValueBox6.Text = "" And EMTitleBox6.Text = GetDefaultTitle(6) Then EMTitleBox6.Text = ""
    End Sub

    Private Sub EMSDetailsForm_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub

    Private Sub EMSDetailsForm_Move(sender As Object, e As EventArgs) Handles Me.Move
    End Sub

    ''' <summary>
    ''' Once activated, the dialog closes as soon as the focus leaves it, and any unsaved edits are
    ''' dropped. Focus passing to one of its own boxes (the form's LostFocus under Mono) keeps it.
    ''' </summary>
    Private Sub EMSDetailsForm_LostFocus(sender As Object, e As EventArgs) Handles Me.LostFocus
        If ReadyToClose And Not ContainsFocus Then Me.Close()
    End Sub

    Private Sub EMSDetailsForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Arms the LostFocus close rule on the first activation. Nothing resets it to False
        ' afterwards.
        ReadyToClose = True
    End Sub

End Class
