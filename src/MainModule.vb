Imports System.Configuration
Imports System.IO
Imports System.Runtime.CompilerServices
Imports Automation.Glob

Module MainModule

    Public Const Nav1URL = "https://www.vendor.example/client/nav1.php"
    Public Const Nav2URL = "https://www.vendor.example/client/nav2.php"
    Public Const Nav3URL = "https://www.vendor.example/client/nav3.php"
    Public Const Nav4URL = "https://www.vendor.example/client/nav4.php"
    Public Const Nav5URL = "https://www.vendor.example/client/nav5.php"
    Public Const Nav6URL = "https://www.vendor.example/client/nav6.php"
    Public Const Nav7URL = "https://www.vendor.example/client/nav7.php"
    ''' <summary>
    ''' Used as the message box title for the update messages in DoAutoUpdate.
    ''' </summary>
    Public Const NavAppID = "Automation"

    Public Const VRNFile = "vrn.txt"
    Public Const FRFile = "fr.txt"

    Public Const EzyAccessCode = "<ACCESS_CODE>"
    Public Const EzyURL = "/OconneX/webserviceOCX.asmx"

    ''' <summary>
    ''' Set while IntegrityCheck runs. It blocks a second check from starting and is read by other
    ''' code through IntCheckInProgress.
    ''' </summary>
    Private IntCheck As Boolean

    ''' <summary>
    ''' One entry for each form shown in the main form's form list strip. ThePanel is added to
    ''' FormListPanel, and TheLabel sits inside it with the same FormID in its Tag.
    ''' </summary>
    Private Class FormListType
        Public FormID As Integer
        Public Caption As String
        Public ThePanel As Panel
        Public TheLabel As Label
    End Class

    ''' <summary>
    ''' The list order is the display order: RefreshFormList places the panels left to right in this
    ''' order.
    ''' </summary>
    Dim TheFormList As New List(Of FormListType)

    Public Class TaxCodeInfoClass
        Public TaxCodeID As Integer
        Public TaxCode As String
        Public Rate As Double
    End Class

    Public Class AccountTypeInfoClass
        Public AccountID As Integer
        Public AccountTypeID As Integer
        Public Account As String
    End Class

    Public Class PayTypeInfoClass
        Public PayTypeID As Integer
        Public PayType As String
        Public Deduction As Boolean
    End Class

    ''' <summary>
    ''' A running total keyed by an ID. AddToID builds these up for the balance and remainder
    ''' recalculations.
    ''' </summary>
    Public Class IDType
        Public ID As Integer
        Public Balance As Decimal
    End Class

    ''' <summary>
    ''' Lookup caches filled by LoadTaxCodeInfo, LoadAccountTypeInfo and LoadPayTypeInfo, and
    ''' searched through GetSpecificInfo. Each load clears its list before filling it.
    ''' </summary>
    Public TaxCodeInfo As New List(Of TaxCodeInfoClass)
    Public AccountTypeInfo As New List(Of AccountTypeInfoClass)
    Public PayTypeInfo As New List(Of PayTypeInfoClass)

    ''' <summary>
    ''' Stays 0 until SetCurrentClient is called.
    ''' </summary>
    Dim CurrentClient As Integer = 0

    Public Sub SetCurrentClient(cid As Integer)
        CurrentClient = cid
    End Sub

    Public Function GetCurrentClient() As Integer
        Return CurrentClient
    End Function

    ''' <summary>
    ''' Shared menus: one instance of each serves every control it is attached to. The handlers find
    ''' the control that opened the menu through SourceControl.
    ''' </summary>
    Public MyTextBoxContextMenu As New ContextMenuStrip
    Public MyAccountsContextMenu As New ContextMenuStrip
    Public MyBankingContextMenu As New ContextMenuStrip
    Public MyInvoiceContextMenu As New ContextMenuStrip
    Public MyTasksContextMenu As New ContextMenuStrip
    Public MyEstimatesContextMenu As New ContextMenuStrip

    ''' <summary>
    ''' Each call adds another full set of items and handlers to the shared menus, so this must run
    ''' only once before the menus are used.
    ''' </summary>
    Public Sub CreateContextMenus()
        CreateTextBoxContextMenu()

        'Accounts
        MyAccountsContextMenu.Items.Add(New ToolStripMenuItem("Receipts"))
        MyAccountsContextMenu.Items.Add(New ToolStripMenuItem("Bill payments"))
        MyAccountsContextMenu.Items.Add(New ToolStripMenuItem("General ledger"))
        MyAccountsContextMenu.Items.Add(New ToolStripMenuItem("Chart of accounts"))
        ' All five navigation menus share one handler, which tells the items apart only by their
        ' text.
        AddHandler MyAccountsContextMenu.ItemClicked, AddressOf MyContextMenu_ItemClicked

        'Banking
        MyBankingContextMenu.Items.Add(New ToolStripMenuItem("Deposits"))
        MyBankingContextMenu.Items.Add(New ToolStripMenuItem("Transactions"))
        MyBankingContextMenu.Items.Add(New ToolStripMenuItem("Reconciliations"))
        AddHandler MyBankingContextMenu.ItemClicked, AddressOf MyContextMenu_ItemClicked

        'Invoice
        MyInvoiceContextMenu.Items.Add(New ToolStripMenuItem("Cash sale"))
        MyInvoiceContextMenu.Items.Add(New ToolStripMenuItem("Charge invoice"))
        MyInvoiceContextMenu.Items.Add(New ToolStripMenuItem("Vehicle invoice"))
        AddHandler MyInvoiceContextMenu.ItemClicked, AddressOf MyContextMenu_ItemClicked

        'Tasks
        MyTasksContextMenu.Items.Add(New ToolStripMenuItem("Local tasks"))
        MyTasksContextMenu.Items.Add(New ToolStripMenuItem("Online requests"))
        AddHandler MyTasksContextMenu.ItemClicked, AddressOf MyContextMenu_ItemClicked

        'Estimates
        MyEstimatesContextMenu.Items.Add(New ToolStripMenuItem("Create estimate"))
        MyEstimatesContextMenu.Items.Add(New ToolStripMenuItem("View estimates"))
        AddHandler MyEstimatesContextMenu.ItemClicked, AddressOf MyContextMenu_ItemClicked

    End Sub

    ''' <summary>
    ''' MainOption receives the clicked item's caption, so each caption is also the command it
    ''' triggers. Renaming a menu item changes what MainOption is asked to do.
    ''' </summary>
    Private Sub MyContextMenu_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)
        If TypeOf e.ClickedItem Is ToolStripMenuItem Then
            MainOption(CType(e.ClickedItem, ToolStripMenuItem).Text)
        End If
    End Sub

    ''' <summary>
    ''' Formatting items (Bold to Blue) act only on a RichTextBox, while the edit items (Undo to
    ''' Select all) act on a TextBox or a RichTextBox. Separators split the menu into formatting,
    ''' undo, clipboard and selection groups.
    ''' </summary>
    Private Sub CreateTextBoxContextMenu()
        Dim Item As ToolStripMenuItem
        Dim Sep As ToolStripSeparator

        Item = New ToolStripMenuItem("Bold")
        AddHandler Item.Click, AddressOf MyTextBox_Bold
        MyTextBoxContextMenu.Items.Add(Item)

        Item = New ToolStripMenuItem("Italic")
        AddHandler Item.Click, AddressOf MyTextBox_Italic
        MyTextBoxContextMenu.Items.Add(Item)

        Item = New ToolStripMenuItem("Red")
        AddHandler Item.Click, AddressOf MyTextBox_Red
        MyTextBoxContextMenu.Items.Add(Item)

        Item = New ToolStripMenuItem("Green")
        AddHandler Item.Click, AddressOf MyTextBox_Green
        MyTextBoxContextMenu.Items.Add(Item)

        Item = New ToolStripMenuItem("Blue")
        AddHandler Item.Click, AddressOf MyTextBox_Blue
        MyTextBoxContextMenu.Items.Add(Item)

        Sep = New ToolStripSeparator
        MyTextBoxContextMenu.Items.Add(Sep)

        Item = New ToolStripMenuItem("Undo")
        AddHandler Item.Click, AddressOf MyTextBox_Undo
        MyTextBoxContextMenu.Items.Add(Item)

        Sep = New ToolStripSeparator
        MyTextBoxContextMenu.Items.Add(Sep)

        Item = New ToolStripMenuItem("Cut")
        AddHandler Item.Click, AddressOf MyTextBox_Cut
        MyTextBoxContextMenu.Items.Add(Item)

        Item = New ToolStripMenuItem("Copy")
        AddHandler Item.Click, AddressOf MyTextBox_Copy
        MyTextBoxContextMenu.Items.Add(Item)

        Item = New ToolStripMenuItem("Paste")
        AddHandler Item.Click, AddressOf MyTextBox_Paste
        MyTextBoxContextMenu.Items.Add(Item)

        Item = New ToolStripMenuItem("Delete")
        AddHandler Item.Click, AddressOf MyTextBox_Delete
        MyTextBoxContextMenu.Items.Add(Item)

        Sep = New ToolStripSeparator
        MyTextBoxContextMenu.Items.Add(Sep)

        Item = New ToolStripMenuItem("Select all")
        AddHandler Item.Click, AddressOf MyTextBox_SelectAll
        MyTextBoxContextMenu.Items.Add(Item)

        ' Check marks are recomputed each time the menu opens, so they match the selection of the
        ' control under the menu.
        AddHandler MyTextBoxContextMenu.Opening, AddressOf MyTextBoxContextMenu_Opening

    End Sub

    ''' <summary>
    ''' Only a RichTextBox updates the check marks. When a plain TextBox opens the menu they are
    ''' left as the last RichTextBox set them.
    ''' </summary>
    Private Sub MyTextBoxContextMenu_Opening(sender As Object, e As EventArgs)
        If TypeOf MyTextBoxContextMenu.SourceControl Is RichTextBox Then
            Dim TB As RichTextBox = CType(MyTextBoxContextMenu.SourceControl, RichTextBox)
            ' A selection in several fonts has no SelectionFont; the box's own font stands in.
            Dim SelFont As Font = If(TB.SelectionFont, TB.Font)

            ' OfType skips the separators, which are not ToolStripMenuItems.
            For Each Item As ToolStripMenuItem In MyTextBoxContextMenu.Items.OfType(Of ToolStripMenuItem)
                Select Case Item.Text
                    Case "Bold"
                        Item.Checked = SelFont.Bold
                    Case "Italic"
                        Item.Checked = SelFont.Italic
                    Case "Red"
                        ' The colours compared here must match those the Red, Green and Blue
                        ' handlers apply. Green is Color.DarkGreen in both places.
                        Item.Checked = CBool(TB.SelectionColor = Color.Red)
                    Case "Green"
                        Item.Checked = CBool(TB.SelectionColor = Color.DarkGreen)
                    Case "Blue"
                        Item.Checked = CBool(TB.SelectionColor = Color.Blue)
                End Select
            Next
        End If

    End Sub

    ''' <summary>
    ''' Toggles bold and keeps any italic. Example: a bold italic selection gives Regular Or Italic,
    ''' which is Italic; a plain selection gives Bold.
    ''' </summary>
    Private Sub MyTextBox_Bold(sender As Object, e As EventArgs)
        If TypeOf MyTextBoxContextMenu.SourceControl Is RichTextBox Then
            Dim TB As RichTextBox = CType(MyTextBoxContextMenu.SourceControl, RichTextBox)
            Dim SelFont As Font = If(TB.SelectionFont, TB.Font)
            Dim Style As FontStyle = FontStyle.Bold

            If SelFont.Bold Then Style = FontStyle.Regular
            If SelFont.Italic Then
                Style = Style Or FontStyle.Italic
            End If
            ' The new font takes its family and size from SelFont. When the selection spans
            ' several fonts, SelFont is the box's own font, so the whole selection takes that
            ' family and size.
            TB.SelectionFont = New Font(SelFont.FontFamily, SelFont.Size, Style)

        End If

    End Sub

    ''' <summary>
    ''' Mirror of MyTextBox_Bold: toggles italic and keeps any bold. Example: a plain bold selection
    ''' becomes Bold Italic.
    ''' </summary>
    Private Sub MyTextBox_Italic(sender As Object, e As EventArgs)
        If TypeOf MyTextBoxContextMenu.SourceControl Is RichTextBox Then
            Dim TB As RichTextBox = CType(MyTextBoxContextMenu.SourceControl, RichTextBox)
            Dim SelFont As Font = If(TB.SelectionFont, TB.Font)
            Dim Style As FontStyle = FontStyle.Italic

            If SelFont.Italic Then Style = FontStyle.Regular
            If SelFont.Bold Then
                Style = Style Or FontStyle.Bold
            End If
            TB.SelectionFont = New Font(SelFont.FontFamily, SelFont.Size, Style)

        End If

    End Sub

    ''' <summary>
    ''' A toggle: applying red to a selection that is already red turns it black instead. Green and
    ''' Blue below follow the same rule.
    ''' </summary>
    Private Sub MyTextBox_Red(sender As Object, e As EventArgs)
        If TypeOf MyTextBoxContextMenu.SourceControl Is RichTextBox Then
            Dim TB As RichTextBox = CType(MyTextBoxContextMenu.SourceControl, RichTextBox)
            Dim NewColor As Color = Color.Red

            If TB.SelectionColor = NewColor Then NewColor = Color.Black
            TB.SelectionColor = NewColor

        End If

    End Sub

    Private Sub MyTextBox_Green(sender As Object, e As EventArgs)
        If TypeOf MyTextBoxContextMenu.SourceControl Is RichTextBox Then
            Dim TB As RichTextBox = CType(MyTextBoxContextMenu.SourceControl, RichTextBox)
            Dim NewColor As Color = Color.DarkGreen

            If TB.SelectionColor = NewColor Then NewColor = Color.Black
            TB.SelectionColor = NewColor

        End If

    End Sub

    Private Sub MyTextBox_Blue(sender As Object, e As EventArgs)
        If TypeOf MyTextBoxContextMenu.SourceControl Is RichTextBox Then
            Dim TB As RichTextBox = CType(MyTextBoxContextMenu.SourceControl, RichTextBox)
            Dim NewColor As Color = Color.Blue

            If TB.SelectionColor = NewColor Then NewColor = Color.Black
            TB.SelectionColor = NewColor

        End If

    End Sub

    ''' <summary>
    ''' At most one branch runs, because RichTextBox derives from TextBoxBase and not from TextBox.
    ''' For any other kind of source control, nothing happens.
    ''' </summary>
    Private Sub MyTextBox_Undo(sender As Object, e As EventArgs)
        If TypeOf MyTextBoxContextMenu.SourceControl Is TextBox Then
            CType(MyTextBoxContextMenu.SourceControl, TextBox).Undo()
        End If
        If TypeOf MyTextBoxContextMenu.SourceControl Is RichTextBox Then
            CType(MyTextBoxContextMenu.SourceControl, RichTextBox).Undo()
        End If
    End Sub

    Private Sub MyTextBox_Cut(sender As Object, e As EventArgs)
        If TypeOf MyTextBoxContextMenu.SourceControl Is TextBox Then
            CType(MyTextBoxContextMenu.SourceControl, TextBox).Cut()
        End If
        If TypeOf MyTextBoxContextMenu.SourceControl Is RichTextBox Then
            CType(MyTextBoxContextMenu.SourceControl, RichTextBox).Cut()
        End If
    End Sub

    Private Sub MyTextBox_Copy(sender As Object, e As EventArgs)
        If TypeOf MyTextBoxContextMenu.SourceControl Is TextBox Then
            CType(MyTextBoxContextMenu.SourceControl, TextBox).Copy()
        End If
        If TypeOf MyTextBoxContextMenu.SourceControl Is RichTextBox Then
            CType(MyTextBoxContextMenu.SourceControl, RichTextBox).Copy()
        End If
    End Sub

    Private Sub MyTextBox_Paste(sender As Object, e As EventArgs)
        If TypeOf MyTextBoxContextMenu.SourceControl Is TextBox Then
            CType(MyTextBoxContextMenu.SourceControl, TextBox).Paste()
        End If
        If TypeOf MyTextBoxContextMenu.SourceControl Is RichTextBox Then
            CType(MyTextBoxContextMenu.SourceControl, RichTextBox).Paste()
        End If
    End Sub

    ''' <summary>
    ''' Setting SelectedText to an empty string removes the selected text without touching the
    ''' clipboard, which is how this differs from Cut.
    ''' </summary>
    Private Sub MyTextBox_Delete(sender As Object, e As EventArgs)
        If TypeOf MyTextBoxContextMenu.SourceControl Is TextBox Then
            CType(MyTextBoxContextMenu.SourceControl, TextBox).SelectedText = ""
        End If
        If TypeOf MyTextBoxContextMenu.SourceControl Is RichTextBox Then
            CType(MyTextBoxContextMenu.SourceControl, RichTextBox).SelectedText = ""
        End If
    End Sub

    Private Sub MyTextBox_SelectAll(sender As Object, e As EventArgs)
        If TypeOf MyTextBoxContextMenu.SourceControl Is TextBox Then
            CType(MyTextBoxContextMenu.SourceControl, TextBox).SelectAll()
        End If
        If TypeOf MyTextBoxContextMenu.SourceControl Is RichTextBox Then
            CType(MyTextBoxContextMenu.SourceControl, RichTextBox).SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Values are stored under the application name from GetAppName, so profiles 2 and up each keep
    ''' a separate set of settings. Returns DefVal when the key is missing.
    ''' </summary>
    Public Function MyGetSetting(Section As String, Key As String, Optional DefVal As String = "") As Object
        Dim R As Object

        R = GetSetting(GetAppName(), Section, Key, DefVal)

        Return R

    End Function

    Public Sub MySaveSetting(Section As String, Key As String, Setting As String)
        SaveSetting(GetAppName, Section, Key, Setting)
    End Sub

    ''' <summary>
    ''' Example: profile 3 gives "Automation Client-3", while profiles 0 and 1 share the plain
    ''' "Automation Client".
    ''' </summary>
    Private Function GetAppName() As String
        Dim R As String
        Dim S As String = "Automation Client"
        Dim P As Integer

        P = GetProfile()
        If P >= 2 Then S &= "-" & P
        R = S

        Return R

    End Function

    Public Function GetProfile() As Integer
        Dim R As Integer

        R = CurrentProfile

        Return R

    End Function

    ''' <summary>
    ''' CurrentProfile is changed before SetupINIFile runs.
    ''' </summary>
    Private Sub SetProfile(p As Integer)

        CurrentProfile = p

        SetupINIFile()

    End Sub

    ''' <summary>
    ''' Both titles are read from the application's product name and version once, when the module
    ''' is first used.
    ''' </summary>
    Public ReadOnly PROGRAM_TITLE As String = Application.ProductName
    Public ReadOnly PROGRAM_TITLE_VERSION As String = PROGRAM_TITLE & " (Version " & Application.ProductVersion & ")"

    ''' <summary>
    ''' Each part is appended to S with " - " as the separator, giving for example "Title (Version
    ''' x) - server: database - user".
    ''' </summary>
    Public Sub SetMainCaption(F As MainForm)
        'Used in producing a dynamic caption based on the database name, server, and logged on user
        Dim S As String = PROGRAM_TITLE_VERSION

        AddToString(MySQLGetCurrentServer() & ": " & Flatten(MySQLGetCurrentDatabaseTitle()), S, " - ")
        AddToString(CurrentUsername, S, " - ")

        F.Text = S

    End Sub

    Public Function MyGetPassword(Title As String) As String
        Return MyGetInput(Title, True)
    End Function

    ''' <summary>
    ''' Returns an empty string unless the dialog closes with OK, so a caller cannot tell a cancel
    ''' from an empty entry. The form is disposed only after TheInput has been read.
    ''' </summary>
    Public Function MyGetInput(Title As String, IsPwd As Boolean, Optional DefaultValue As String = "") As String
        Dim R As String = ""
        Dim IF1 As New MyInputForm

        IF1.TitleLabel.Text = Title
        IF1.TheInputBox.UseSystemPasswordChar = IsPwd
        IF1.TheInputBox.Text = DefaultValue

        If IF1.ShowDialog() = DialogResult.OK Then
            R = IF1.TheInput
        End If
        IF1.Dispose()

        Return R

    End Function

    ''' <summary>
    ''' Adds one entry per FormID. A repeat call with an ID already listed returns at once, and the
    ''' caption of the existing entry is not updated. The panel is placed at left 5 here;
    ''' RefreshFormList gives it its real position.
    ''' </summary>
    Public Sub FormListAdd(NewFormID As Integer, NewFormCaption As String)

        For Each I As FormListType In TheFormList
            If I.FormID = NewFormID Then Exit Sub
        Next

        Dim F As MainForm = GetMainFormRef()
        Dim FF As Font
        Dim FI As FormListType
        Dim P As Panel
        Dim L As Label

        ' The caption is measured with the bold font, which is the font RefreshFormList gives the
        ' active entry.
        FF = New Font(F.Font, FontStyle.Bold)

        FI = New FormListType()
        FI.FormID = NewFormID
        FI.Caption = NewFormCaption

        P = New Panel

        With P
            .Left = 5
            .Top = 5
            .Width = 130
            .Height = 30
            .BackColor = SystemColors.ControlLight
            .BorderStyle = BorderStyle.Fixed3D
            .Tag = NewFormID
            .Visible = True
        End With

        L = New Label
        With L
            .AutoSize = False
            .TextAlign = ContentAlignment.MiddleCenter
            .Left = 0
            .Top = 0
            .Width = 125
            .Height = 25
            Dim S As String = NewFormCaption
            Dim D As String = ""
            ' Shortens the caption until it fits the label's width of 125. Each pass that is still
            ' too wide drops the last five characters and appends "...", and the width check
            ' always includes the ellipsis once it has been added.
            Do
                If TextRenderer.MeasureText(S & D, FF).Width <= .Width Then Exit Do
                S = S.Substring(0, S.Length - 5)
                D = "..."
            Loop
            .Text = S & D
            .BackColor = Color.Transparent
            .Tag = NewFormID
            P.Controls.Add(L)
            ' The click handler is attached to the label, which fills almost all of the panel.
            ' MyFormListPanelClick reads the FormID from the label's Tag.
            AddHandler .Click, AddressOf MyFormListPanelClick
        End With

        FI.ThePanel = P
        FI.TheLabel = L

        F.FormListPanel.Controls.Add(P)

        TheFormList.Add(FI)

    End Sub

    ''' <summary>
    ''' Exit Sub comes straight after Remove, so the For Each never steps on after the list has
    ''' changed. An ID that is not listed leaves everything as it was.
    ''' </summary>
    Public Sub FormListRemove(OldFormID As Integer)

        For Each I As FormListType In TheFormList
            If I.FormID = OldFormID Then
                GetMainFormRef.FormListPanel.Controls.Remove(I.ThePanel)
                TheFormList.Remove(I)
                Exit Sub
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns 0 when there is no active MDI child or when the active child is not a
    ''' MyBaseFormClass.
    ''' </summary>
    Public Function GetActiveChildFormID() As Integer
        Dim R As Integer = 0
        Dim F As Form = GetMainFormRef().ActiveMdiChild

        If F IsNot Nothing AndAlso TypeOf F Is MyBaseFormClass Then
            R = DirectCast(F, MyBaseFormClass).FormID
        End If

        Return R

    End Function

    ''' <summary>
    ''' Lays out the entries 135 pixels apart starting at 5 (5, 140, 275, and so on), leaving a
    ''' 5-pixel gap after each 130-wide panel. The active form's entry gets the lighter background
    ''' and a bold label.
    ''' </summary>
    Public Sub RefreshFormList()
        Dim ActiveID As Integer = GetActiveChildFormID()
        Dim L As Integer = 5

        For Each I As FormListType In TheFormList
            I.ThePanel.Left = L

            L += 135
            If I.FormID = ActiveID Then
                I.ThePanel.BackColor = SystemColors.ControlLightLight
                ' Each call builds a new Font from the label's current one, switching only its
                ' style.
                I.TheLabel.Font = New Font(I.TheLabel.Font, FontStyle.Bold)
            Else
                I.ThePanel.BackColor = SystemColors.ControlLight
                I.TheLabel.Font = New Font(I.TheLabel.Font, FontStyle.Regular)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Uses late binding on sender, so any control with a Tag can raise this. A Tag that GetInteger
    ''' turns into 0 or less is ignored.
    ''' </summary>
    Public Sub MyFormListPanelClick(sender As Object, e As EventArgs)

        If sender.Tag IsNot Nothing Then
            Dim FID As Integer = GetInteger(sender.Tag)

            If FID > 0 Then
                ' Works on a snapshot of the open forms and activates the first MyBaseFormClass
                ' whose FormID matches. If none matches, nothing happens.
                For Each F As MyBaseFormClass In Application.OpenForms.OfType(Of MyBaseFormClass)().ToList()
                    If F.FormID = FID Then
                        F.Activate()
                        Exit For
                    End If
                Next

            End If
        End If
    End Sub

    ''' <summary>
    ''' Records in use. A form that DoForm opened on a saved record is registered with its mode and
    ''' ID, and the NetworkAccess table holds a row for each record open on each workstation (MID is
    ''' the machine name, as in Changes). ShowFormUsers shows in the form list which of this
    ''' workstation's records someone else also has open.
    ''' </summary>
    Private Class FormUserType
        Public FormID As Integer
        Public Mode As PickMode
        Public ID As Integer
    End Class

    ''' <summary>
    ''' Filled by RegisterForm. Repeated calls can add one FormID more than once; DeRegisterForm
    ''' removes every entry for that FormID.
    ''' </summary>
    Dim TheFormUsers As New List(Of FormUserType)
    ''' <summary>
    ''' One ToolTip serves every label in the form list.
    ''' </summary>
    Dim FormUsersTip As New ToolTip

    Public Sub RegisterForm(FormID As Integer, mode As PickMode, ID As Integer)
        ' An ID that ValidID rejects is not registered, so such a form never gets a NetworkAccess
        ' row through the rewrite in NetworkAccess.
        If ValidID(ID) Then TheFormUsers.Add(New FormUserType With {.FormID = FormID, .Mode = mode, .ID = ID})
    End Sub

    Public Sub DeRegisterForm(FormID As Integer)
        ' The closing form must be deregistered before NetworkAccess is called for its mode with
        ' Accessing False. Otherwise the rewrite would insert its row again.
        TheFormUsers.RemoveAll(Function(U) U.FormID = FormID)
    End Sub

    ''' <summary>
    ''' Accessing adds this workstation's row for the record. Otherwise (a form of the mode has
    ''' closed) this workstation's rows of the mode are rewritten from the forms still registered.
    ''' Nothing is written while the program shuts down: CloseDatabase clears the rows, and the
    ''' windows that close after it must not connect again (after "Change database" there are no
    ''' credentials left to connect with).
    ''' </summary>
    Public Sub NetworkAccess(mode As PickMode, ID As Integer, Accessing As Boolean)
        If ShuttingDown Then Exit Sub
        ' One parameter set serves both branches. The DELETE ignores @ID and @User.
        Dim P As New Dictionary(Of String, Object) From {{"@Mode", CInt(mode)}, {"@ID", ID}, {"@MID", GetAutomationClientName()}, {"@User", CurrentUsername}}
        If Accessing Then
            If ValidID(ID) Then MySQLExecute("INSERT INTO NetworkAccess (Mode,ID,MID,User) VALUES (@Mode,@ID,@MID,@User)", True, "", False, P)
        Else
            ' Removes every row this workstation holds for the mode, then inserts one row for each
            ' registered form of that mode through a recursive call with Accessing True. Example:
            ' forms are open on records 5 and 9; the form on 5 deregisters and calls this; rows 5
            ' and 9 are deleted and row 9 is inserted again.
            MySQLExecute("DELETE FROM NetworkAccess WHERE Mode = @Mode AND MID = @MID", True, "", False, P)
            ' ToList takes a snapshot, so the loop does not enumerate TheFormUsers while the
            ' recursive calls run.
            For Each U As FormUserType In TheFormUsers.Where(Function(F) F.Mode = mode).ToList
                NetworkAccess(mode, U.ID, True)
            Next
        End If
    End Sub

    ' Clears this workstation's rows, at start-up and when the database closes.
    Public Sub NoNetworkAccess()
        MySQLExecute("DELETE FROM NetworkAccess WHERE MID = @MID", True, "", False, New Dictionary(Of String, Object) From {{"@MID", GetAutomationClientName()}})
    End Sub

    ''' <summary>
    ''' Find takes only the first registered entry for each FormID. An entry with no other users is
    ''' set back to the normal text colour and an empty tooltip, which clears earlier warnings.
    ''' </summary>
    Public Sub ShowFormUsers()
        For Each I As FormListType In TheFormList
            Dim Others As String = ""
            Dim U As FormUserType = TheFormUsers.Find(Function(F) F.FormID = I.FormID)
            If U IsNot Nothing Then
                Dim DT As DataTable = Nothing
                If MySQLQuickQuery("Select DISTINCT User,MID FROM NetworkAccess WHERE Mode = @Mode AND ID = @ID AND MID <> @MID", DT, True,
                                   New Dictionary(Of String, Object) From {{"@Mode", CInt(U.Mode)}, {"@ID", U.ID}, {"@MID", GetAutomationClientName()}}) Then
                    For Each R As DataRow In DT.Rows
                        ' Each other user is listed as "user on machine", built from the query's
                        ' DISTINCT User and MID pairs.
                        AddToString(R("User") & " on " & R("MID"), Others)
                    Next
                End If
                ' Runs whether or not the query succeeded.
                CleanupDT(DT)
            End If
            I.TheLabel.ForeColor = If(Others = "", SystemColors.ControlText, Color.Red)
            FormUsersTip.SetToolTip(I.TheLabel, If(Others = "", "", "Also open by:" & vbCrLf & Others))
        Next
    End Sub

    ''' <summary>
    ''' Ordered by TaxCode. Because the list is cleared first, a reload replaces the cache rather
    ''' than adding to it, and a failed query leaves the cache empty.
    ''' </summary>
    Public Sub LoadTaxCodeInfo()
        Dim DT As DataTable = Nothing
        Dim TCInfo As TaxCodeInfoClass

        TaxCodeInfo.Clear()
        If MySQLQuickQuery("Select TaxCodeID,TaxCode,Rate FROM TaxCodes ORDER BY TaxCode", DT) Then
            For D As Integer = 0 To DT.Rows.Count - 1
                TCInfo = New TaxCodeInfoClass
                TCInfo.TaxCodeID = DT.Rows(D)("TaxCodeID")
                TCInfo.TaxCode = DT.Rows(D)("TaxCode")
                ' Each column value is converted implicitly to the field's type, so a null in any
                ' of these columns would throw during the conversion.
                TCInfo.Rate = DT.Rows(D)("Rate")
                TaxCodeInfo.Add(TCInfo)
            Next
        End If

    End Sub

    Public Sub LoadAccountTypeInfo()
        Dim DT As DataTable = Nothing
        Dim ATInfo As AccountTypeInfoClass

        AccountTypeInfo.Clear()
        ' Ordered by AccountID; otherwise it works like LoadTaxCodeInfo.
        If MySQLQuickQuery("Select AccountID,AccountTypeID,Account FROM Accounts ORDER BY AccountID", DT) Then
            For D As Integer = 0 To DT.Rows.Count - 1
                ATInfo = New AccountTypeInfoClass
                ATInfo.AccountID = DT.Rows(D)("AccountID")
                ATInfo.AccountTypeID = DT.Rows(D)("AccountTypeID")
                ATInfo.Account = DT.Rows(D)("Account")
                AccountTypeInfo.Add(ATInfo)
            Next
        End If

    End Sub

    Public Sub LoadPayTypeInfo()
        Dim DT As DataTable = Nothing
        Dim ATInfo As PayTypeInfoClass

        PayTypeInfo.Clear()
        ' Ordered by the Sequence column, so PayTypeInfo keeps the order in which pay types are
        ' meant to appear.
        If MySQLQuickQuery("Select PayTypeID,PayType,Deduction FROM PayTypes ORDER BY Sequence", DT) Then
            For D As Integer = 0 To DT.Rows.Count - 1
                ATInfo = New PayTypeInfoClass
                ATInfo.PayTypeID = DT.Rows(D)("PayTypeID")
                ATInfo.PayType = DT.Rows(D)("PayType")
                ' Deduction is True only when the column equals 1.
                ATInfo.Deduction = DT.Rows(D)("Deduction") = 1
                PayTypeInfo.Add(ATInfo)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Finds the first item whose public field IDFieldName equals IDFieldValue and returns that
    ''' item's field PropName. Example: GetSpecificInfo(TaxCodeInfo, "TaxCodeID", 3, "Rate") returns
    ''' the Rate of tax code 3 as an Object. If no item matches, or the fields do not exist, it
    ''' returns Nothing. The ID field must hold an Integer, because DirectCast to any other type
    ''' throws.
    ''' </summary>
    Public Function GetSpecificInfo(Of T)(TheList As List(Of T), IDFieldName As String, IDFieldValue As Integer, PropName As String) As Object
        Dim ClassType As Type
        Dim IDProp As Reflection.FieldInfo

        For Each Item As T In TheList
            ' Get the type of the item
            ClassType = Item.GetType()

            ' Get the FieldInfo for the ID field: the info classes hold plain fields, not properties
            IDProp = ClassType.GetField(IDFieldName)

            ' If the ID property exists and holds the wanted value
            If IDProp IsNot Nothing AndAlso DirectCast(IDProp.GetValue(Item), Integer) = IDFieldValue Then
                ' Get the requested property
                Dim DataTypeProp As Reflection.FieldInfo = ClassType.GetField(PropName)

                ' If the requested property exists, get its value
                If DataTypeProp IsNot Nothing Then
                    Return DataTypeProp.GetValue(Item)
                End If
            End If
        Next

        ' If the item wasn't found
        Return Nothing
    End Function

    ''' <summary>
    ''' Replaces NULLs with 0 in decimal, int and smallint columns and with an empty string in
    ''' varchar columns, in every table. It sends the UPDATEs in batches and returns the total
    ''' number of rows changed.
    ''' </summary>
    Public Function NullifyDB() As Integer
        Dim R As Integer = 0
        Dim UpdSQL As String
        Dim TDT As DataTable = Nothing
        Dim FDT As DataTable = Nothing
        Dim BC As Integer = 0
        Dim ApplySum As String = ""
        Dim Affected As Integer = 0

        OpStatusUpdate("Checking database...")
        If MySQLQuickQuery("SHOW TABLES", TDT) Then

            For TR As Integer = 0 To TDT.Rows.Count - 1

                ' SHOW TABLES returns the table name in its first column.
                Dim TName As String = TDT.Rows(TR)(0)

                If MySQLQuickQuery("SHOW FIELDS IN " & TName, FDT) Then
                    For FR As Integer = 0 To FDT.Rows.Count - 1

                        Dim FName As String = FDT.Rows(FR)("Field")
                        Dim FType As String = FDT.Rows(FR)("Type")

                        UpdSQL = ""

                        ' Matches on the start of the MySQL type text, such as "decimal(10,2)",
                        ' "int(11)", "smallint(6)" or "varchar(50)". Types such as bigint,
                        ' tinyint, text or datetime do not match, so those columns are left alone.
                        If Left(FType, 7) = "decimal" Then
                            UpdSQL = "UPDATE " & TName & " SET `" & FName & "` = 0 WHERE `" & FName &
                                "` IS NULL"
                        ElseIf Left(FType, 3) = "int" Then
                            UpdSQL = "UPDATE " & TName & " SET `" & FName & "` = 0 WHERE `" & FName &
                                "` IS NULL"
                        ElseIf Left(FType, 8) = "smallint" Then
                            UpdSQL = "UPDATE " & TName & " SET `" & FName & "` = 0 WHERE `" & FName &
                                "` IS NULL"
                        ElseIf Left(FType, 7) = "varchar" Then
                            UpdSQL = "UPDATE " & TName & " SET `" & FName & "` = '' WHERE `" & FName &
                                "` IS NULL"
                        End If
                        If UpdSQL <> "" Then
                            ' Statements pile up in ApplySum and are sent 100 at a time.
                            ' BatchApply empties the text and resets BC after each send.
                            AddToBatchSQL(UpdSQL, ApplySum, False, True)
                            BC += 1

                            If BatchApply(ApplySum, BC, 100, "Nullify", Affected) Then
                                R += Affected
                            End If
                        End If

                    Next
                End If
                ' FDT is released for each table before the next table's fields are read into it.
                CleanupDT(FDT)

                OpStatusProgressUpdate(TR, TDT.Rows.Count)
            Next
        End If
        CleanupDT(TDT)

        ' A minimum of 1 flushes whatever is left. Example: 250 statements go out as two batches
        ' of 100 inside the loop and the last 50 here.
        If BatchApply(ApplySum, BC, 1, "Nullify", Affected) Then
            R += Affected
        End If

        Return R

    End Function

    ''' <summary>
    ''' Runs the queued SQL only when at least minimum statements are waiting. It then empties
    ''' ApplySQL, resets BC to 0, stores the affected count (negative counts become 0) and returns
    ''' True. When it returns False, affected is left untouched, so callers add it only when the
    ''' result is True.
    ''' </summary>
    Public Function BatchApply(ByRef ApplySQL As String, ByRef BC As Integer, minimum As Integer, batchname As String,
                               ByRef affected As Integer) As Boolean
        Dim R As Boolean

        ' VB's And evaluates both tests. Either failing means nothing is sent.
        If BC >= minimum And ApplySQL <> "" Then
            affected = MySQLExecute(ApplySQL, False, batchname, True)
            If affected < 0 Then affected = 0
            ApplySQL = ""
            BC = 0

            R = True
        Else
            R = False
        End If

        Return R

    End Function

    Public Function IntCheckInProgress() As Boolean
        Return IntCheck
    End Function

    ''' <summary>
    ''' A check already running makes this return at once. LockDate is set to 0 for the duration and
    ''' all forms are unloaded first. When InitOp succeeds, the check runs between WaitOn and
    ''' WaitOff and the program then shuts down.
    ''' </summary>
    Public Sub IntegrityCheck()

        If IntCheck Then Exit Sub

        IntCheck = True

        Dim LD As Integer = LockDate
        LockDate = 0
        UnloadAllForms()
        If InitOp("Integrity Check") Then
            WaitOn()

            IntegrityCheck_()

            WaitOff()
            EndOp()
            ShutDown(True)

        End If
        ' Restored whether or not InitOp succeeded.
        LockDate = LD

        IntCheck = False

    End Sub

    ''' <summary>
    ''' Runs the repair and report steps in a fixed order and collects the findings in R, one per
    ''' line, then shows them with the count of unbalanced transactions. Records are rebuilt by
    ''' opening the matching forms and finishing them in code, and each form is disposed by ID
    ''' afterwards.
    ''' </summary>
    Private Sub IntegrityCheck_()
        Dim R As String = ""
        Dim Q As String
        Dim DT As DataTable = Nothing
        Dim MM As Integer
        Dim LinkID As Integer
        Dim TxID As Integer
        Dim BadBalanced As Integer = 0
        Dim LBM As String
        Dim NullifyAffected As Integer

        ' Runs first, so the later tests against 0 or '' are not affected by NULLs. In SQL a NULL
        ' fails a test such as ClosedDate <> 0.
        NullifyAffected = NullifyDB()
        If NullifyAffected > 0 Then
            If R <> "" Then R &= vbCrLf
            R &= NullifyAffected & " null records found and fixed."
        End If

        Dim LastCOD As Integer = 0
        ' LastCOD is the largest COD in ARC. The job, PO and payment checks below look only at
        ' records dated after it.
        Q = "Select MAX(COD) as `MAXCOD` FROM ARC"
        If MySQLQuickQuery(Q, DT) Then
            LastCOD = GetInteger(DT.Rows(0)("MAXCOD"))
        End If
        CleanupDT(DT)

        'Clocks
        OpStatusUpdate("Checking clocked records...")
        Dim AffSum As Integer = 0

        ' Deletes clock records with no employee, then those whose job no longer exists. Clocks
        ' with JobID 0 are kept.
        Q = "DELETE FROM Clocks WHERE EmployeeID = 0"
        AffSum += MySQLExecute(Q, False, "", False)
        ' The inner select is wrapped in the derived table P1 because MySQL will not let a DELETE
        ' read from its own table in a direct subquery.
        Q = "DELETE FROM Clocks WHERE ClockID IN (Select * FROM (" &
            "select ClockID from Clocks LEFT JOIN Jobs ON Clocks.JobID = Jobs.JobID WHERE Clocks.JobID > 0 AND Jobs.JobID IS NULL) AS P1)"
        AffSum += MySQLExecute(Q, False, "", False)

        If AffSum > 0 Then
            If R <> "" Then R &= vbCrLf
            R &= AffSum & " redundant clocked records removed."
        End If

        'Orphaned transactions
        OpStatusUpdate("Looking for orphaned transactions...")
        Dim Recs As Integer = 0

        ' Finds BaseIDs whose base transaction row no longer exists, then deletes every row that
        ' shares each of those BaseIDs. Rows with TransRef -SUMMARY- are never selected.
        Q = "select DISTINCT T1.BaseID FROM Transactions T1" &
        " LEFT JOIN Transactions T2 ON T1.BaseID = T2.TransactionID WHERE T2.TransactionID IS NULL" &
            " AND T1.TransRef <> '-SUMMARY-'"
        If MySQLQuickQuery(Q, DT) Then
            For R1 As Integer = 0 To DT.Rows.Count - 1
                Q = "DELETE FROM Transactions WHERE BaseID = " & DT.Rows(R1)("BaseID")
                Recs += MySQLExecute(Q, False, "", False)
            Next
        End If
        CleanupDT(DT)

        ' Does the same for ParentID. A ParentID of 0 means there is no parent, so those rows are
        ' excluded.
        Q = "select DISTINCT T1.ParentID FROM Transactions T1" &
        " LEFT JOIN Transactions T2 ON T1.ParentID = T2.TransactionID WHERE T2.TransactionID IS NULL" &
            " AND T1.ParentID <> 0 AND T1.TransRef <> '-SUMMARY-'"
        If MySQLQuickQuery(Q, DT) Then
            For R1 As Integer = 0 To DT.Rows.Count - 1
                Q = "DELETE FROM Transactions WHERE ParentID = " & DT.Rows(R1)("ParentID")
                Recs += MySQLExecute(Q, False, "", False)
            Next
        End If
        CleanupDT(DT)

        If Recs > 0 Then
            If R <> "" Then R &= vbCrLf
            R &= Recs & " orphaned transactions removed."
        End If

        'Jobs
        OpStatusUpdate("Checking jobs...")
        ' Jobs with no items are only reported, never changed. Bookings and estimates are skipped.
        Q = "SELECT Jobs.JobID FROM Jobs LEFT JOIN JobItems ON Jobs.JobID = JobItems.JobID WHERE" &
            " JobItems.JobItemID IS NULL AND JobType <> 'Booking' AND JobType <> 'Estimate'"
        If MySQLQuickQuery(Q, DT) Then
            For R2 As Integer = 0 To DT.Rows.Count - 1
                LBM = "Job " & DT.Rows(R2)("JobID") & " has no items."

                If R <> "" Then R &= vbCrLf
                R &= LBM

                OpStatusProgressUpdate(R2, DT.Rows.Count)
            Next
        End If
        CleanupDT(DT)

        Dim JCount As Integer = 0
        ' Selects closed jobs dated after LastCOD whose TransactionID points at a transaction that
        ' does not exist.
        Q = "SELECT Jobs.JobID FROM Jobs LEFT JOIN Transactions ON Jobs.TransactionID = Transactions.TransactionID WHERE" &
            " Transactions.TransactionID IS NULL AND ClosedDate <> 0 AND ClosedDate > " & LastCOD &
            " AND Jobs.TransactionID > 0 AND JobType <> 'Booking'" &
            " AND JobType <> 'Estimate'"
        If MySQLQuickQuery(Q, DT) Then

            For R2 As Integer = 0 To DT.Rows.Count - 1
                Dim DR As DataRow = DT.Rows(R2)
                Dim L2 As Integer

                JCount += 1

                Dim JT As DataTable = Nothing
                ' Looks for the job's own base transaction: type 1 or 10, not a mimic row, and its
                ' own BaseID. If one exists, the job is pointed at the first such row.
                Q = "SELECT TransactionID FROM Transactions WHERE TransLinkID = " & DR("JobID") &
                    " AND (TransType = 1 OR TransType = 10) AND MimicID = 0 AND TransactionID = BaseID"
                If MySQLQuickQuery(Q, JT) Then

                    'There's a transaction there but the job record wasn't updated. Fix it.
                    MySQLExecute("UPDATE Jobs SET TransactionID = " & JT.Rows(0)("TransactionID") & " WHERE JobID = " & DR("JobID"), False, "", False)

                Else

                    'No transaction found. Create one.

                    Dim F As Form = Nothing
                    Dim Reopen As Integer = 0
                    Dim ReClose As Integer = 0

                    ' Otherwise the transaction is rebuilt by driving the job forms: open the job
                    ' card, reopen the job, finish the reopen on the AdjustmentForm, close the
                    ' job, then finish the close on the JobCloseForm. Each step returns a form ID
                    ' and runs only when the previous form had the expected type.
                    L2 = DoJobCard(DR("JobID"), SkipCatCheck:=True)
                    F = GetFormRefFromID(L2)
                    If TypeOf F Is JobCardForm Then
                        Dim JCF As JobCardForm = CType(F, JobCardForm)
                        Reopen = JCF.ReopenJob()

                        F = GetFormRefFromID(Reopen)
                        If TypeOf F Is AdjustmentForm Then
                            CType(F, AdjustmentForm).FinishReopen()

                            ReClose = JCF.CloseJob()
                            F = GetFormRefFromID(ReClose)
                            If TypeOf F Is JobCloseForm Then
                                CType(F, JobCloseForm).JCF_CloseJob()
                            End If

                        End If
                    End If

                    ' All three forms are looked up again and disposed. The ?. operator skips any
                    ' ID that does not resolve to a form, such as a step that never ran.
                    F = GetFormRefFromID(L2)
                    F?.Dispose()
                    F = GetFormRefFromID(Reopen)
                    F?.Dispose()
                    F = GetFormRefFromID(ReClose)
                    F?.Dispose()

                End If

                OpStatusProgressUpdate(R2, DT.Rows.Count)

            Next
        End If
        CleanupDT(DT)

        If JCount > 0 Then
            If R <> "" Then R &= vbCrLf
            R &= JCount & " jobs with missing transactions recreated."
        End If

        'POs
        OpStatusUpdate("Checking POs...")

        ' POs with no items are only reported.
        Q = "SELECT POs.POID,PORef FROM POs LEFT JOIN POItems ON POs.POID = POItems.POID WHERE" &
            " POItems.POItemID IS NULL"
        If MySQLQuickQuery(Q, DT) Then
            For R2 As Integer = 0 To DT.Rows.Count - 1
                Dim DR As DataRow = DT.Rows(R2)

                LBM = "PO " & DR("POID") & " ref: " & DR("PORef") & " has no items."

                If R <> "" Then R &= vbCrLf
                R &= LBM

                OpStatusProgressUpdate(R2, DT.Rows.Count)
            Next
        End If
        CleanupDT(DT)

        JCount = 0
        ' Selects POs dated after LastCOD whose TransactionID is missing, excluding type P. Of the
        ' rest, only types B and C are rebuilt and counted; other types are passed over silently.
        Q = "SELECT POs.POID,POType FROM POs LEFT JOIN Transactions ON POs.TransactionID = Transactions.TransactionID WHERE" &
            " Transactions.TransactionID IS NULL AND POType <> 'P' AND PODate > " & LastCOD &
            " AND POs.TransactionID > 0"
        If MySQLQuickQuery(Q, DT) Then

            For R2 As Integer = 0 To DT.Rows.Count - 1
                Dim DR As DataRow = DT.Rows(R2)
                Dim L2 As Integer

                If DR("POType") = "B" Or DR("POType") = "C" Then

                    JCount += 1

                    'No transaction found. Create one.

                    L2 = 0

                    ' Type B opens through DoBill and type C through DoCredit, with their check
                    ' skipped in both cases. FinishMe on the resulting POForm completes the
                    ' record.
                    If DR("POType") = "B" Then L2 = DoBill(DR("POID"), SkipCheck:=True)
                    If DR("POType") = "C" Then L2 = DoCredit(DR("POID"), , , , , True)

                    Dim F As Form = GetFormRefFromID(L2)
                    If TypeOf F Is POForm Then
                        Dim PF As POForm = CType(F, POForm)

                        PF.FinishMe()

                    End If
                    F = GetFormRefFromID(L2)
                    F?.Dispose()

                End If

                OpStatusProgressUpdate(R2, DT.Rows.Count)

            Next
        End If
        CleanupDT(DT)

        If JCount > 0 Then
            If R <> "" Then R &= vbCrLf
            R &= JCount & " POs with missing transactions recreated."
        End If

        'Payments
        OpStatusUpdate("Checking payments...")
        Dim PCount As Integer = 0

        'With Payment1 link, check for missing ClientID or SupplierID or EmployeeID, then check for payment1 valid but no payment1 transaction.
        Q = "select Payments.PaymentID,Payments.ClientID,Payments.SupplierID,Payments.EmployeeID FROM Payments" &
            " LEFT JOIN Transactions ON Payments.TransID1 = Transactions.TransactionID" &
            " WHERE Payments.TransID1 > 0 AND Transactions.TransactionID is NULL" &
            " AND PaymentDate > " & LastCOD &
            " AND (Payments.ClientID > 0" &
            " OR Payments.SupplierID > 0 OR Payments.EmployeeID > 0)"

        If MySQLQuickQuery(Q, DT) Then

            ' The query selected payments dated after LastCOD that have a client, supplier or
            ' employee and whose TransID1 transaction is missing.
            For R1 As Integer = 0 To DT.Rows.Count - 1
                'Is it a receipt?
                Dim ID1 As Integer = 0
                Dim F As Form = Nothing
                Dim DR As DataRow

                DR = DT.Rows(R1)

                ' ClientID is tested first, then SupplierID, then EmployeeID. A payment with more
                ' than one of these set is rebuilt as the first one found.
                If ValidID(DR("ClientID")) Then
                    'Yes. Recreate payment record
                    PCount += 1

                    ID1 = DoReceipt(DR("PaymentID"),,)

                    F = GetFormRefFromID(ID1)
                    If TypeOf F Is PaymentForm Then
                        With CType(F, PaymentForm)
                            ' Receipts get ApplyAutoApply before FinishMe. Bill payments and
                            ' payroll payments only get FinishMe.
                            .ApplyAutoApply()
                            .FinishMe()
                        End With
                    End If
                ElseIf ValidID(DR("SupplierID")) Then
                    'Yes. Recreate payment record
                    PCount += 1
                    ID1 = DoBillPayment(DR("PaymentID"))
                    F = GetFormRefFromID(ID1)
                    If TypeOf F Is BillPaymentForm Then
                        CType(F, BillPaymentForm).FinishMe()
                    End If
                ElseIf ValidID(DR("EmployeeID")) Then
                    'Pay Employee
                    'Yes. Recreate payment record
                    PCount += 1
                    ID1 = DoPayroll(DR("PaymentID"))
                    F = GetFormRefFromID(ID1)
                    If TypeOf F Is PayrollForm Then
                        CType(F, PayrollForm).FinishMe()
                    End If
                End If

                F = GetFormRefFromID(ID1)
                F?.Dispose()

                OpStatusProgressUpdate(R1, DT.Rows.Count - 1)
            Next
        End If
        CleanupDT(DT)

        If PCount > 0 Then
            If R <> "" Then R &= vbCrLf
            R &= PCount & " payments with missing transactions recreated."
        End If

        'Unattached transactions
        OpStatusUpdate("Checking transactions...")
        ' Groups transaction rows that are not mimic rows, not summary rows and not on the WIP
        ' account, and keeps groups whose amounts do not sum to zero. Example: rows of +100 and
        ' -90 under one BaseID sum to 10 and are reported.
        Q = "Select BaseID,TransType,TransLinkID,TransRef,Sum(TransAmount) as `Amt` from Transactions" &
            " WHERE MimicID = 0 AND TransRef <> '-SUMMARY-'" &
            " AND TransAccID <> " & Acc_WIP &
            " GROUP BY BaseID,TransType,TransLinkID,TransRef HAVING Sum(TransAmount) <> 0"
        If MySQLQuickQuery(Q, DT) Then
            For R2 As Integer = 0 To DT.Rows.Count - 1
                Dim DR As DataRow = DT.Rows(R2)
                Dim TxTypeString As String
                Dim F As Form = Nothing

                LBM = ""
                ' Every unbalanced group is counted and reported, whether or not a repair is
                ' attempted below.
                BadBalanced += 1

                TxTypeString = GetTransactionTypeString(DR("TransType"))

                LinkID = DR("TransLinkID")
                TxID = DR("BaseID")

                LBM = "Unbalanced transaction: TransactionID: " & TxID & ", Type: " & TxTypeString & ", links to: " & LinkID

                ' MM holds the last LinkID repaired, so consecutive rows with the same link
                ' trigger only one repair. MM starts at 0 and only looks back one row.
                If ValidID(LinkID) And LinkID <> MM Then
                    MM = LinkID
                    Dim ID1 As Integer = 0
                    ' The branch is chosen by the type name from GetTransactionTypeString.
                    ' Payroll, Deposit, Entry, Transfer, Stocktake and Inv. Adjustment have no
                    ' action and are only reported.
                    Select Case TxTypeString
                        Case "Invoice", "Credit Memo"
                            Dim Clock As Integer = 0
                            Dim JC As Integer = 0
                            Dim JobFormID As Integer = DoJobCard(LinkID, SkipCatCheck:=True)
                            F = GetFormRefFromID(JobFormID)
                            If TypeOf F Is JobCardForm Then
                                Dim JCF As JobCardForm = CType(F, JobCardForm)
                                Clock = JCF.ReopenJob()
                                F = GetFormRefFromID(Clock)
                                If TypeOf F Is AdjustmentForm Then
                                    CType(F, AdjustmentForm).FinishReopen()
                                    JC = JCF.CloseJob()
                                    F = GetFormRefFromID(JC)
                                    If TypeOf F Is JobCloseForm Then
                                        CType(F, JobCloseForm).JCF_CloseJob()
                                    End If
                                End If
                            End If
                            F = GetFormRefFromID(JobFormID)
                            F?.Dispose()
                            F = GetFormRefFromID(Clock)
                            F?.Dispose()
                            F = GetFormRefFromID(JC)
                            F?.Dispose()

                        Case "Payroll"

                        Case "Bill"
                            ID1 = DoBillPayment(LinkID)
                            F = GetFormRefFromID(ID1)
                            If TypeOf F Is BillPaymentForm Then
                                CType(F, BillPaymentForm).FinishMe()
                            End If

                        Case "Supplier Credit"
                            ID1 = DoCredit(LinkID)
                            F = GetFormRefFromID(ID1)
                            If TypeOf F Is POForm Then
                                CType(F, POForm).FinishMe()
                            End If

                        Case "Receipt"
                            ID1 = DoReceipt(LinkID)
                            F = GetFormRefFromID(ID1)
                            If TypeOf F Is PaymentForm Then
                                CType(F, PaymentForm).FinishMe()
                            End If

                        Case "Bill Payment"
                            ID1 = DoBillPayment(LinkID)
                            F = GetFormRefFromID(ID1)
                            If TypeOf F Is BillPaymentForm Then
                                CType(F, BillPaymentForm).FinishMe()
                            End If

                        Case "Deposit", "Entry", "Transfer", "Stocktake", "Inv. Adjustment"

                    End Select
                    F = GetFormRefFromID(ID1)
                    F?.Dispose()
                End If

                ' LBM always holds the message built above at this point, so the line break
                ' depends only on R already having text.
                If LBM <> "" AndAlso R <> "" Then R &= vbCrLf
                R &= LBM

            Next
        End If
        CleanupDT(DT)

        ' NullifyAffected is reused from here on as a general count of changed rows.
        NullifyAffected = CalcClientBalances()
        If NullifyAffected > 0 Then
            If R <> "" Then R &= vbCrLf
            R &= NullifyAffected & " client balances recalculated."
        End If

        NullifyAffected = CalcSupplierBalances()
        If NullifyAffected > 0 Then
            If R <> "" Then R &= vbCrLf
            R &= NullifyAffected & " supplier balances recalculated."
        End If

        NullifyAffected = RecalcJobPayAlloc()
        If NullifyAffected > 0 Then
            If R <> "" Then R &= vbCrLf
            R &= NullifyAffected & " job payment allocations recalculated."
        End If

        NullifyAffected = RecalcPOPayAlloc()
        If NullifyAffected > 0 Then
            If R <> "" Then R &= vbCrLf
            R &= NullifyAffected & " PO payment allocations recalculated."
        End If

        NullifyAffected = RecalcJEPayAlloc()
        If NullifyAffected > 0 Then
            If R <> "" Then R &= vbCrLf
            R &= NullifyAffected & " journal payment allocations recalculated."
        End If

        NullifyAffected = RecalcPayRemainder()
        If NullifyAffected > 0 Then
            If R <> "" Then R &= vbCrLf
            R &= NullifyAffected & " payment remainders recalculated."
        End If

        OpStatusUpdate("Checking for duplicate cash transactions...")
        Dim Fixed As Integer

        ' Finds payments that have more than one transaction row for the same MimicID above 0.
        ' Each such payment is reopened and finished once.
        Q = "select DISTINCT PaymentID FROM (Select PaymentID,MimicID,Count(*) from Transactions WHERE MimicID > 0 GROUP BY PaymentID,MimicID" &
            " HAVING Count(*) > 1) P1"
        If MySQLQuickQuery(Q, DT) Then

            OpStatusUpdate("Fixing payments...")

            Fixed = 0

            For R2 As Integer = 0 To DT.Rows.Count - 1
                Dim Payment1 As Integer = 0
                Dim F As Form = Nothing

                Q = "Select * FROM Payments WHERE PaymentID = " & DT.Rows(R2)("PaymentID")
                Dim DT1 As DataTable = Nothing
                If MySQLQuickQuery(Q, DT1) Then
                    If ValidID(DT1.Rows(0)("ClientID")) Then
                        'Receipt
                        Payment1 = DoReceipt(DT.Rows(R2)("PaymentID"))
                        F = GetFormRefFromID(Payment1)
                        If TypeOf F Is PaymentForm Then
                            CType(F, PaymentForm).FinishMe()
                        End If
                    ElseIf ValidID(DT1.Rows(0)("SupplierID")) Then
                        'Bill Payment
                        Payment1 = DoBillPayment(DT.Rows(R2)("PaymentID"))
                        F = GetFormRefFromID(Payment1)
                        If TypeOf F Is BillPaymentForm Then
                            CType(F, BillPaymentForm).FinishMe()
                        End If
                    ElseIf ValidID(DT1.Rows(0)("EmployeeID")) Then
                        'Payroll
                        Payment1 = DoPayroll(DT.Rows(R2)("PaymentID"))
                        F = GetFormRefFromID(Payment1)
                        If TypeOf F Is PayrollForm Then
                            CType(F, PayrollForm).FinishMe()
                        End If
                    End If

                    ' Counted for every payment row found, even one with no valid client, supplier
                    ' or employee ID.
                    Fixed += 1

                End If
                CleanupDT(DT1)
                F = GetFormRefFromID(Payment1)
                F?.Dispose()
                OpStatusProgressUpdate(R2, DT.Rows.Count - 1)
            Next
            If Fixed > 0 Then
                If R <> "" Then R &= vbCrLf
                R &= Fixed & " duplicate cash transactions adjusted."
                ' These are also added to BadBalanced, so the final message and its flag include
                ' them.
                BadBalanced += Fixed
            End If
        End If

        CleanupDT(DT)

        'Account balance
        NullifyAffected = RecalcAccounts()
        If NullifyAffected > 0 Then
            If R <> "" Then R &= vbCrLf
            R &= NullifyAffected & " account balances recalculated."
        End If

        OpStatusUpdate("Checking part quantities...")
        ' Rounds stored quantities to two decimals. Example: 2.3333 becomes 2.33, while 2.33 is
        ' left alone and not counted.
        Q = "UPDATE Parts SET Quantity = ROUND(Quantity,2) WHERE Quantity <> ROUND(Quantity,2)"
        NullifyAffected = MySQLExecute(Q, False, "", False)
        If NullifyAffected > 0 Then
            If R <> "" Then R &= vbCrLf
            R &= NullifyAffected & " part quantities fixed."
        End If

        OpStatusUpdate("Checking deposits...")
        ' DAMT is the deposit amount less its adjustment. SAMT adds client payments, and payments
        ' from an account other than Acc_UF, and subtracts every other payment. Example: a deposit
        ' of 100 with client payments of 70 and 40 gives SAMT 110 and is reported as mismatched. A
        ' deposit with no payments gets a NULL SAMT from the LEFT JOIN.
        Q = "select Deposits.DepositID,(DepositAmount-Adjustment) AS DAMT," &
            "Sum(IF(ClientID > 0 OR (Payments.FromAccountID > 0 AND Payments.FromAccountID <> " & Acc_UF & "),PaymentAmount,-PaymentAmount))" &
            " AS SAMT FROM Deposits LEFT JOIN Payments ON Deposits.DepositID = Payments.DepositID" &
            " GROUP BY Deposits.DepositID,DAMT Having (DAMT <> SAMT) OR SAMT IS NULL"
        If MySQLQuickQuery(Q, DT) Then
            For R2 As Integer = 0 To DT.Rows.Count - 1
                Dim DR As DataRow = DT.Rows(R2)

                If R <> "" Then R &= vbCrLf
                R &= "DepositID " & DR("DepositID")
                If IsDBNull(DR("SAMT")) Then
                    R &= " has no items attached."
                Else
                    R &= " has mismatched amounts."
                End If
                OpStatusProgressUpdate(R2, DT.Rows.Count - 1)
            Next

        End If
        CleanupDT(DT)

        OpStatusUpdate("Recalculating Alloc/Avail...")
        ' The results of these two recalculations are not added to the report.
        CalcAllocAvail()
        OpStatusUpdate("Recalculating On Order...")
        CalcOnOrder()

        ' The third argument is True when any unbalanced transaction or duplicate cash fix was
        ' found.
        MyMsgBox("Integrity check complete." & vbCrLf & BadBalanced & " unbalanced transactions found." & vbCrLf & R, "Integrity check complete", (BadBalanced > 0))

    End Sub

    ''' <summary>
    ''' Adds Amt to the entry with that ID, or appends a new entry, using a linear search. Example:
    ''' on an empty list, AddToID(L, 7, 100) creates entry 7 with 100, and AddToID(L, 7, -30) then
    ''' leaves it at 70.
    ''' </summary>
    Public Sub AddToID(IDTList As List(Of IDType), ID As Integer, Amt As Decimal)
        Dim ID1 As IDType

        For Each Item As IDType In IDTList
            If Item.ID = ID Then
                Item.Balance += Amt
                Exit Sub
            End If
        Next
        ID1 = New IDType
        ID1.ID = ID
        ID1.Balance = Amt
        IDTList.Add(ID1)
    End Sub

    ''' <summary>
    ''' A client's balance is the sum of its accrual Accounts Receivable transactions dated after
    ''' LastCOD plus its BBF rows. The function name acts as the counter, starting at 0, and it
    ''' returns the number of client rows changed. A client with neither kind of row is not in TList
    ''' and keeps its stored balance.
    ''' </summary>
    Public Function CalcClientBalances() As Integer
        'T being amount from Transactions table minus BBF items
        'plus BBF items
        'these two added together = total
        Dim DT As DataTable = Nothing
        Dim TList As New List(Of IDType)
        Dim ApplySum As Integer = 0
        Dim ApplySQL As String = ""
        Dim Affected As Integer = 0
        OpStatusUpdate("Recalculating client balances...")

        Dim LastCOD As Integer

        LastCOD = GetLastCOD()

        If MySQLQuickQuery("Select OtherID,Sum(TransAmount) AS `Bal` FROM Transactions" &
                            " WHERE TransAccID = " & Acc_AR & " AND IsAccrual = True" &
                            " AND OtherType = 'C' AND TransDate > " & LastCOD &
                            " GROUP BY OtherID", DT) Then

            For DR As Integer = 0 To DT.Rows.Count - 1
                Dim R As DataRow = DT.Rows(DR)

                AddToID(TList, R("OtherID"), R("Bal"))

            Next
        End If

        CleanupDT(DT)

        If MySQLQuickQuery("Select ClientID,Sum(BBF) AS `Bal` FROM BBF" &
                            " WHERE ClientID > 0" &
                            " GROUP BY ClientID", DT) Then

            For DR As Integer = 0 To DT.Rows.Count - 1
                Dim R As DataRow = DT.Rows(DR)

                AddToID(TList, R("ClientID"), R("Bal"))

            Next
        End If
        CleanupDT(DT)

        OpStatusUpdate("Updating client balances...")
        For Each TBal As IDType In TList

            ' The extra condition CurrentBalance <> value means a row counts as affected only when
            ' its balance really changes.
            AddToBatchSQL("UPDATE Clients SET CurrentBalance = " & TBal.Balance &
                                    " WHERE ClientID = " & TBal.ID &
                                    " AND CurrentBalance <> " & TBal.Balance, ApplySQL, False, True)
            ApplySum += 1

            If BatchApply(ApplySQL, ApplySum, 1000, "Client balances", Affected) Then
                CalcClientBalances += Affected
                ' Progress is updated only when a batch of 1000 is sent.
                OpStatusProgressUpdate(ApplySum, TList.Count)
            End If

        Next

        If BatchApply(ApplySQL, ApplySum, 1, "Client balances", Affected) Then
            CalcClientBalances += Affected
            OpStatusProgressUpdate(100, 100)
        End If

    End Function

    ''' <summary>
    ''' Sets each job's Paid to the sum of its PayAlloc amounts and returns the number of jobs
    ''' changed. The query also selects closed jobs with no transaction, so the exception below is
    ''' applied even when Paid already matches.
    ''' </summary>
    Public Function RecalcJobPayAlloc() As Integer
        Dim DT As DataTable = Nothing
        Dim ApplySum As Integer = 0
        Dim ApplySQL As String = ""
        Dim Affected As Integer = 0
        OpStatusUpdate("Recalculating Job payment allocations...")

        If MySQLQuickQuery("SELECT Jobs.JobID,Jobs.TransactionID,Jobs.ClosedDate,Jobs.JobTotalInc,Paid,IFNULL(PA.Tot, 0) AS `Alloc` FROM Jobs" &
                            " LEFT JOIN (SELECT Sum(Amount) AS `tot`,JobID FROM PayAlloc GROUP BY JobID) AS PA" &
                            " ON Jobs.JobID = PA.JobID" &
                            " WHERE Paid <> IFNULL(PA.Tot, 0) OR (Jobs.TransactionID = 0 AND Jobs.ClosedDate > 0)", DT) Then

            For DR As Integer = 0 To DT.Rows.Count - 1
                Dim R As DataRow = DT.Rows(DR)
                Dim Alloc As Decimal = R("Alloc")

                ' A closed job with no transaction and no allocations counts as paid in full.
                ' Example: a job totalling 250 in that state gets Paid = 250.
                If R("TransactionID") = 0 And R("ClosedDate") > 0 And Alloc = 0 Then
                    Alloc = R("JobTotalInc")
                End If

                If R("Paid") <> Alloc Then

                    AddToBatchSQL("UPDATE Jobs SET `paid` = " & Alloc & " WHERE JobID = " & R("JobID"), ApplySQL, False, True)
                    ApplySum += 1

                    If BatchApply(ApplySQL, ApplySum, 1000, "RecalcJobPayAlloc", Affected) Then
                        RecalcJobPayAlloc += Affected
                        OpStatusProgressUpdate(DR, DT.Rows.Count)
                    End If

                End If

            Next
        End If

        If BatchApply(ApplySQL, ApplySum, 1, "RecalcJobPayAlloc", Affected) Then
            RecalcJobPayAlloc += Affected
            OpStatusProgressUpdate(100, 100)
        End If

        CleanupDT(DT)

    End Function

    ''' <summary>
    ''' Works like RecalcJobPayAlloc for POs, except that only allocations from payments not on hold
    ''' count.
    ''' </summary>
    Public Function RecalcPOPayAlloc() As Integer
        Dim DT As DataTable = Nothing
        Dim ApplySum As Integer = 0
        Dim ApplySQL As String = ""
        Dim Affected As Integer = 0
        OpStatusUpdate("Recalculating PO payment allocations...")

        If MySQLQuickQuery("SELECT POs.POID,POs.POType,POs.TransactionID,POs.POTotalInc,Paid,IFNULL(PA.Tot, 0) AS `Alloc` FROM POs" &
                            " LEFT JOIN (SELECT Sum(Amount) AS `Tot`,PayAlloc.POID" &
                            " FROM PayAlloc INNER JOIN Payments ON PayAlloc.PaymentID = Payments.PaymentID" &
                            " WHERE Payments.OnHold = 0 GROUP BY POID) AS PA ON POs.POID = PA.POID" &
                            " WHERE Paid <> IFNULL(PA.Tot, 0)" &
                            " OR (POs.TransactionID = 0 AND POs.POType <> 'P')", DT) Then

            For DR As Integer = 0 To DT.Rows.Count - 1
                Dim R As DataRow = DT.Rows(DR)
                Dim Alloc As Decimal = R("Alloc")

                ' Type P always gets 0. Other types with no transaction and no allocations count
                ' as paid to their full total.
                If R("POType") = "P" Then
                    Alloc = 0
                ElseIf R("TransactionID") = 0 And Alloc = 0 Then
                    Alloc = R("POTotalInc")
                End If

                If R("Paid") <> Alloc Then

                    AddToBatchSQL("UPDATE POs SET `paid` = " & Alloc & " WHERE POID = " & R("POID"), ApplySQL, False, True)
                    ApplySum += 1

                    If BatchApply(ApplySQL, ApplySum, 1000, "RecalcPOPayAlloc", Affected) Then
                        RecalcPOPayAlloc += Affected
                        OpStatusProgressUpdate(DR, DT.Rows.Count)
                    End If

                End If

            Next
        End If

        CleanupDT(DT)

        If BatchApply(ApplySQL, ApplySum, 1, "RecalcPOPayAlloc", Affected) Then
            RecalcPOPayAlloc += Affected
            OpStatusProgressUpdate(100, 100)
        End If

    End Function


    ''' <summary>
    ''' Sets each journal entry's Paid to the sum of its allocations and updates only the rows where
    ''' they differ.
    ''' </summary>
    Public Function RecalcJEPayAlloc() As Integer
        Dim DT As DataTable = Nothing
        Dim ApplySum As Integer = 0
        Dim ApplySQL As String = ""
        Dim Affected As Integer = 0
        OpStatusUpdate("Recalculating journal payment allocations...")

        If MySQLQuickQuery("SELECT JEs.JEID,Paid,IFNULL(PA.Tot, 0) AS `Alloc` FROM JEs" &
                            " LEFT JOIN (SELECT Sum(Amount) AS `tot`,JEID FROM PayAlloc GROUP BY JEID) AS PA" &
                            " ON JEs.JEID = PA.JEID" &
                            " WHERE Paid <> IFNULL(PA.Tot, 0)", DT) Then

            For DR As Integer = 0 To DT.Rows.Count - 1
                Dim R As DataRow = DT.Rows(DR)

                AddToBatchSQL("UPDATE JEs SET `paid` = " & R("Alloc") &
                                    " WHERE JEID = " & R("JEID"), ApplySQL, False, True)
                ApplySum += 1

                If BatchApply(ApplySQL, ApplySum, 1000, "RecalcJournalPayAlloc", Affected) Then
                    RecalcJEPayAlloc += Affected
                    OpStatusProgressUpdate(DR, DT.Rows.Count)
                End If

            Next
        End If

        CleanupDT(DT)

        If BatchApply(ApplySQL, ApplySum, 1, "RecalcJournalPayAlloc", Affected) Then
            RecalcJEPayAlloc += Affected
            OpStatusProgressUpdate(100, 100)
        End If

    End Function

    ''' <summary>
    ''' Each payment starts at its amount less surcharge, and each allocation then moves it by the
    ''' signs below. Example: a payment of 100 with a surcharge of 5 starts at 95. An allocation of
    ''' 60 to an ordinary job leaves 35, and one of 10 to a credit job brings it to 45.
    ''' </summary>
    Public Function RecalcPayRemainder() As Integer
        'Recalculate the Remainder field in the Payments table, to be the amount remaining after allocation
        'R = Amount - Sum(allocated Jobs) - Sum(allocated POs) - Sum(allocated JEs)
        Dim DT As DataTable = Nothing
        Dim TList As New List(Of IDType)
        Dim ApplySum As Integer = 0
        Dim ApplySQL As String = ""
        Dim Affected As Integer = 0
        OpStatusUpdate("Recalculating payment remainders...")

        ' Only payments with no FromAccountID and no employee start with their own total.
        If MySQLQuickQuery("SELECT PaymentID,PaymentAmount - PaymentSurcharge AS `Total`" &
                           " FROM Payments WHERE FromAccountID = 0 AND EmployeeID = 0", DT) Then

            For DR As Integer = 0 To DT.Rows.Count - 1
                Dim R As DataRow = DT.Rows(DR)
                AddToID(TList, R("PaymentID"), R("Total"))
            Next
        End If
        CleanupDT(DT)

        If MySQLQuickQuery("SELECT PaymentID,Sum(PayAlloc.Amount) AS `Plus`" &
                           " FROM PayAlloc INNER JOIN Jobs ON PayAlloc.JobID = Jobs.JobID" &
                           " WHERE PayAlloc.JobID > 0 AND JobType <> 'Credit' GROUP BY PaymentID ", DT) Then
            For DR As Integer = 0 To DT.Rows.Count - 1
                Dim R As DataRow = DT.Rows(DR)

                ' Allocations to ordinary jobs reduce the remainder, while those to jobs of type
                ' Credit below add back to it.
                AddToID(TList, R("PaymentID"), -R("Plus"))
            Next
        End If
        CleanupDT(DT)

        If MySQLQuickQuery("SELECT PaymentID,Sum(PayAlloc.Amount) AS `Minus`" &
                           " FROM PayAlloc INNER JOIN Jobs ON PayAlloc.JobID = Jobs.JobID" &
                           " WHERE PayAlloc.JobID > 0 AND JobType = 'Credit' GROUP BY PaymentID ", DT) Then
            For DR As Integer = 0 To DT.Rows.Count - 1
                Dim R As DataRow = DT.Rows(DR)

                AddToID(TList, R("PaymentID"), R("Minus"))
            Next
        End If
        CleanupDT(DT)

        'POs
        If MySQLQuickQuery("SELECT PaymentID,Sum(PayAlloc.Amount) AS `Plus`" &
                           " FROM PayAlloc INNER JOIN POs ON PayAlloc.POID = POs.POID" &
                           " WHERE PayAlloc.POID > 0 AND POType <> 'C' GROUP BY PaymentID ", DT) Then
            For DR As Integer = 0 To DT.Rows.Count - 1
                Dim R As DataRow = DT.Rows(DR)

                AddToID(TList, R("PaymentID"), -R("Plus"))
            Next
        End If
        CleanupDT(DT)

        If MySQLQuickQuery("SELECT PaymentID,Sum(PayAlloc.Amount) AS `Minus`" &
                           " FROM PayAlloc INNER JOIN POs ON PayAlloc.POID = POs.POID" &
                           " WHERE PayAlloc.POID > 0 AND POType = 'C' GROUP BY PaymentID ", DT) Then
            For DR As Integer = 0 To DT.Rows.Count - 1
                Dim R As DataRow = DT.Rows(DR)

                AddToID(TList, R("PaymentID"), R("Minus"))
            Next
        End If
        CleanupDT(DT)

        'JournalEntries
        If MySQLQuickQuery("SELECT PayAlloc.PaymentID,Transactions.OtherType,Sum(PayAlloc.Amount) AS `Plus`" &
                           " FROM (PayAlloc INNER JOIN JEs ON PayAlloc.JEID = JEs.JEID) INNER JOIN Transactions ON JEs.TransactionID = Transactions.TransactionID" &
                           " WHERE PayAlloc.JEID > 0 AND ((TransAmount < 0 AND OtherType = 'C')" &
                            " OR (TransAmount > 0 AND OtherType = 'S')) GROUP BY PayAlloc.PaymentID ", DT) Then
            For DR As Integer = 0 To DT.Rows.Count - 1
                Dim R As DataRow = DT.Rows(DR)

                AddToID(TList, R("PaymentID"), -R("Plus"))
            Next
        End If
        CleanupDT(DT)

        If MySQLQuickQuery("SELECT PayAlloc.PaymentID,Sum(PayAlloc.Amount) AS `Minus`" &
                           " FROM (PayAlloc INNER JOIN JEs ON PayAlloc.JEID = JEs.JEID) INNER JOIN Transactions ON JEs.TransactionID = Transactions.TransactionID" &
                           " WHERE PayAlloc.JEID > 0 AND ((TransAmount > 0 AND OtherType = 'C')" &
                             " OR (TransAmount < 0 AND OtherType = 'S')) GROUP BY PayAlloc.PaymentID ", DT) Then
            For DR As Integer = 0 To DT.Rows.Count - 1
                Dim R As DataRow = DT.Rows(DR)

                AddToID(TList, R("PaymentID"), R("Minus"))
            Next
        End If
        CleanupDT(DT)

        ' Allocations straight to an account always reduce the remainder.
        If MySQLQuickQuery("SELECT PayAlloc.PaymentID,Sum(PayAlloc.Amount) AS `Plus`" &
                           " FROM PayAlloc WHERE PayAlloc.AccountID > 0 GROUP BY PayAlloc.PaymentID", DT) Then
            For DR As Integer = 0 To DT.Rows.Count - 1
                Dim R As DataRow = DT.Rows(DR)

                AddToID(TList, R("PaymentID"), -R("Plus"))
            Next
        End If
        CleanupDT(DT)

        ' As in CalcClientBalances, the <> guard limits the affected count to rows that actually
        ' change.
        OpStatusUpdate("Updating payment remainders...")
        For Each TBal As IDType In TList

            AddToBatchSQL("UPDATE Payments SET Remainder = " & TBal.Balance &
                          " WHERE PaymentID = " & TBal.ID &
                          " AND Remainder <> " & TBal.Balance, ApplySQL, False, True)
            ApplySum += 1

            If BatchApply(ApplySQL, ApplySum, 1000, "Payment remainders", Affected) Then
                RecalcPayRemainder += Affected
                OpStatusProgressUpdate(ApplySum, TList.Count)
            End If

        Next

        If BatchApply(ApplySQL, ApplySum, 1, "Payment remainders", Affected) Then
            RecalcPayRemainder += Affected
            OpStatusProgressUpdate(100, 100)
        End If


    End Function

    ''' <summary>
    ''' Mirror of CalcClientBalances for suppliers, using Accounts Payable transactions with
    ''' OtherType S after LastCOD plus supplier BBF rows.
    ''' </summary>
    Public Function CalcSupplierBalances() As Integer
        'T being amount from Transactions table minus BBF items
        'plus BBF items
        'these two added together = total
        Dim DT As DataTable = Nothing
        Dim TList As New List(Of IDType)
        Dim LastCOD As Integer
        Dim ApplySum As Integer = 0
        Dim ApplySQL As String = ""
        Dim Affected As Integer = 0

        OpStatusUpdate("Recalculating supplier balances...")
        LastCOD = GetLastCOD()

        If MySQLQuickQuery("Select OtherID,Sum(TransAmount) AS `Bal` FROM Transactions" &
                            " WHERE TransAccID = " & Acc_AP & " AND IsAccrual = True" &
                            " AND OtherType = 'S' AND TransDate > " & LastCOD &
                            " GROUP BY OtherID", DT) Then

            For DR As Integer = 0 To DT.Rows.Count - 1
                Dim R As DataRow = DT.Rows(DR)

                AddToID(TList, R("OtherID"), R("Bal"))

            Next
        End If
        CleanupDT(DT)

        If MySQLQuickQuery("Select SupplierID,Sum(BBF) AS `Bal` FROM BBF" &
                            " WHERE SupplierID > 0" &
                            " GROUP BY SupplierID", DT) Then

            For DR As Integer = 0 To DT.Rows.Count - 1
                Dim R As DataRow = DT.Rows(DR)

                AddToID(TList, R("SupplierID"), R("Bal"))

            Next
        End If
        CleanupDT(DT)

        OpStatusUpdate("Updating supplier balances...")
        For Each TBal As IDType In TList

            AddToBatchSQL("UPDATE Suppliers SET CurrentBalance = " & TBal.Balance &
                                    " WHERE SupplierID = " & TBal.ID &
                                    " AND CurrentBalance <> " & TBal.Balance, ApplySQL, False, True)
            ApplySum += 1

            If BatchApply(ApplySQL, ApplySum, 1000, "Supplier balances", Affected) Then
                CalcSupplierBalances += Affected
                OpStatusProgressUpdate(ApplySum, TList.Count)
            End If

        Next

        If BatchApply(ApplySQL, ApplySum, 1, "Supplier balances", Affected) Then
            CalcSupplierBalances += Affected
            OpStatusProgressUpdate(100, 100)
        End If

    End Function

    ''' <summary>
    ''' Makes two passes: accrual transactions into CurrentBalance, then cash transactions into
    ''' CurrentCashBalance. Each pass selects only accounts whose stored value differs from the sum.
    ''' An account with no transactions of that kind is not selected.
    ''' </summary>
    Public Function RecalcAccounts() As Integer
        Dim DT As DataTable = Nothing
        Dim ApplySQL As String = ""
        Dim ApplySum As Integer = 0
        Dim Affected As Integer = 0

        OpStatusUpdate("Recalculating account balances (accrual)...")

        If MySQLQuickQuery("select Sum(TransAmount) AS `TTotal`,Accounts.AccountID,CurrentBalance" &
                           " FROM Transactions INNER JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID" &
                           " WHERE IsAccrual = True" &
                           " GROUP BY Accounts.AccountID,CurrentBalance" &
                           " HAVING Sum(TransAmount) <> CurrentBalance", DT) Then

            For DR As Integer = 0 To DT.Rows.Count - 1
                Dim R As DataRow = DT.Rows(DR)

                AddToBatchSQL("UPDATE Accounts SET `CurrentBalance` = " & R("TTotal") &
                              " WHERE AccountID = " & R("AccountID"), ApplySQL, False, True)
                ApplySum += 1

                If BatchApply(ApplySQL, ApplySum, 1000, "Acount balances (accrual)", Affected) Then
                    RecalcAccounts += Affected
                    OpStatusProgressUpdate(DR, DT.Rows.Count)
                End If

            Next
        End If

        CleanupDT(DT)

        If BatchApply(ApplySQL, ApplySum, 1, "Account balances (accrual)", Affected) Then
            RecalcAccounts += Affected
            OpStatusProgressUpdate(100, 100)
        End If

        ' ApplySQL and ApplySum are empty again after the first flush, so they are reused for the
        ' cash pass.
        OpStatusUpdate("Recalculating account balances (cash)...")

        If MySQLQuickQuery("select Sum(TransAmount) AS `TTotal`,Accounts.AccountID,CurrentCashBalance" &
                           " FROM Transactions INNER JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID" &
                           " WHERE IsCash = True" &
                           " GROUP BY Accounts.AccountID,CurrentCashBalance" &
                           " HAVING Sum(TransAmount) <> CurrentCashBalance", DT) Then

            For DR As Integer = 0 To DT.Rows.Count - 1
                Dim R As DataRow = DT.Rows(DR)

                AddToBatchSQL("UPDATE Accounts SET `CurrentCashBalance` = " & R("TTotal") &
                              " WHERE AccountID = " & R("AccountID"), ApplySQL, False, True)
                ApplySum += 1

                If BatchApply(ApplySQL, ApplySum, 1000, "Account balances (cash)", Affected) Then
                    RecalcAccounts += Affected
                    OpStatusProgressUpdate(DR, DT.Rows.Count)
                End If

            Next
        End If

        CleanupDT(DT)

        If BatchApply(ApplySQL, ApplySum, 1, "Account balances (cash)", Affected) Then
            RecalcAccounts += Affected
            OpStatusProgressUpdate(100, 100)
        End If

    End Function

    ''' <summary>
    ''' The result always ends with a directory separator.
    ''' </summary>
    Public Function AppDotPath() As String
        Return Application.StartupPath() & IO.Path.DirectorySeparatorChar
    End Function

    ''' <summary>
    ''' Removes the dots and parses the digits. Example: "1.2.3" becomes 123. Text that is not all
    ''' digits once the dots are gone makes Integer.Parse throw.
    ''' </summary>
    Public Function ConvertToSingleInteger(version As String) As Integer
        Return Integer.Parse(version.Replace(".", ""))
    End Function

    ''' <summary>
    ''' Set while DoAutoUpdate runs, so a second call made during the awaited download returns at
    ''' once.
    ''' </summary>
    Dim IsAutoUpdating As Boolean = False
    ''' <summary>
    ''' Asks the version service for the latest version for this database. If it is newer, it
    ''' downloads the zip, unpacks it, closes the program and starts the patch. RightNow marks a
    ''' check the user asked for: it shows status and every message, while a background check stays
    ''' silent unless an update is found.
    ''' </summary>
    Public Async Sub DoAutoUpdate(Optional RightNow As Boolean = False)
        If IsAutoUpdating Then Exit Sub

        IsAutoUpdating = True

        Dim DL As String = AppDotPath() & "\download\"
        Dim UP As String = AppDotPath() & "\update\"
        Dim V As String = Application.ProductVersion
        Dim Status As StatusForm = Nothing
        If RightNow Then Status = CreateStatus("Checking for update...")

        Dim URL As String = "https://cloud.vendor.example/databases/versioncheck4.php"
        Dim PD As New Dictionary(Of String, String)
        PD.Add("DBName", MySQLGetCurrentDatabaseName())

        Dim Results() As String = Nothing
        Dim VString As String = ""
        Dim EString As String = ""
        If GetSubmission(URL, PD, Results) Then
            ' On success, Results(2) holds the version. On failure, a "FAILURE" in Results(1)
            ' means Results(2) carries the error text.
            VString = Results(2)
        Else
            If IsArray(Results) Then
                If UBound(Results) >= 2 Then
                    If Results(1) = "FAILURE" Then
                        EString = Results(2)
                    End If
                End If
            End If
        End If

        Dim Update As Boolean = False

        WaitOn()

        ' Each # matches exactly one digit, so every accepted version converts to a three-digit
        ' number that orders correctly. Example: 1.4.2 gives 142, which beats 1.3.9 at 139.
        ' Anything else falls to the error messages below.
        If VString Like "#.#.#" Then

            Dim CurrentV As Integer = ConvertToSingleInteger(V)
            Dim NewV As Integer = ConvertToSingleInteger(VString)

            If NewV > CurrentV Then Update = True

            ' Only a check the user asked for reports here. An equal version offers to apply the
            ' update again.
            If Not Update And RightNow Then
                If NewV = CurrentV Then
                    If YesNo("You already have the latest version of Automation Client (" & V & ")." & vbCrLf & vbCrLf &
                         "Do you want to re-apply the update anyway?", "Re-apply update?") Then
                        Update = True
                    End If
                End If
                If NewV < CurrentV Then
                    MyMsgBox("Your version of Automation Client (" & V & ") is the latest version.", NavAppID)
                End If
            End If

            If Update Then
                Dim Msg As String = "Downloading version " & VString & "..."
                If Status IsNot Nothing Then
                    StatusUpdate(Status, Msg)
                Else
                    Status = CreateStatus(Msg)
                End If

                ' The download folder is emptied before each download.
                MyDirectoryClear(DL)

                Dim FN As String = VString & ".zip"
                Dim URL1 As String = "https://cloud.vendor.example/automation/" & FN
                Dim FROM As String = DL & FN
                ' An empty string back from the download means success; anything else is shown as
                ' the error.
                Dim ERR As String = Await MyInternetModule.MyDownloadFileAsync(URL1, FROM, 15, Status)

                Select Case ERR
                    Case ""
                        StatusUpdate(Status, "Unzipping file...")
                        ' The update folder is emptied before unzipping, so only files from this
                        ' download are present.
                        MyDirectoryClear(UP)
                        Dim E1 As String = ""
                        If DoUnZip(FROM, UP, E1) Then
                            Dim FLoc As String = UP & "patch.exe"
                            If MyFileExists(FLoc) Then
                                NoStatus(Status)

                                WaitOff()
                                ' Everything is closed, with a one-second pause, before patch.exe
                                ' starts and the program shuts down.
                                CloseEverything()
                                Pause(1)

                                ' When running in the IDE the patch is not started, but the
                                ' program still shuts down.
                                If Not InIDE() Then
                                    LaunchURL(FLoc)
                                End If

                                ShutDown(False)

                            Else
                                If RightNow Then
                                    MyMsgBox("No patch found in download.", NavAppID)
                                End If
                            End If
                        Else
                            If RightNow Then
                                MyMsgBox("Unable to unzip download.", NavAppID)
                            End If
                        End If
                    Case Else
                        If RightNow Then
                            MyMsgBox("Unable to download update." & vbCrLf & vbCrLf & ERR, NavAppID)
                        End If
                End Select
            End If

        Else
            If RightNow Then
                If EString <> "" Then
                    MyMsgBox("A problem occurred while checking for update:" & vbCrLf & vbCrLf & EString, NavAppID)
                Else
                    MyMsgBox("Unable to check for update. Please try again later.", NavAppID)
                End If
            End If
        End If

        ' Reached on every path that does not shut down. Resetting the flag lets later calls check
        ' again.
        NoStatus(Status)

        WaitOff()

        IsAutoUpdating = False

    End Sub


End Module
