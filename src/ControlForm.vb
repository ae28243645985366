' A settings window that loads the program's control record, the Automation.ini settings and a few
' table columns into one form, lets the user change them, and saves them all on OK. PrepMe fills
' everything the tagged controls don't cover while FormReady is False, so the change handlers
' don't write back during the fill; it then calls LoadGrids for the payment-account and gross
' grids. The picker buttons record in mode, WhichSMS or GridChosen and RowChosen which field asked
' before calling DoPicklist, and MyEvent reads those fields when a choice comes back, so one
' picker must be answered before another is opened. OKBut_Click saves the tagged fields through
' UpdateForm first, then the INI table, the part-type bits, the security column and the grid
' columns, and finally reloads the control variables.
Imports TenTec.Windows.iGridLib

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ControlForm
    Inherits MyBaseFormClass

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' EzySitecode, EzyEnable, NavVehiclePrompt, PROVehiclePrompt and ClockCheckTime are also
    ''' reached by name through IniSettings and FindFormControl, so renaming one of them breaks that
    ''' lookup as well as its events.
    ''' </summary>
    Friend WithEvents EzySitecode As TextBox
    Friend WithEvents EzyEnable As CheckBox
    Friend WithEvents MyACBut As Button
    Friend WithEvents NodeBut As Button
    Friend WithEvents EditEEBut As Button
    Friend WithEvents LoanPrompt As CheckBox
    Friend WithEvents NavVehiclePrompt As CheckBox
    Friend WithEvents PROVehiclePrompt As CheckBox
    Friend WithEvents PrintSetBut As Button
    Friend WithEvents ResetPLBut As Button
    Friend WithEvents RemoteGroup As TextBox
    Friend WithEvents GroupBox31 As GroupBox
    Friend WithEvents ClockCheckTimeBut As Button
    Friend WithEvents ClockCheckTime As TextBox
    Friend WithEvents ClockCheckCheck As CheckBox
    Friend WithEvents Label27 As Label

    Private STPDone As Boolean
    ''' <summary>
    ''' Holds the name of the field that opened the account or supplier picker, as set by
    ''' PickAccount or PickSupplier; MyEvent branches on it when the choice returns.
    ''' </summary>
    Private mode As String
    Private ShownMessage As Boolean
    Private APDValue As Boolean
    Private CurrentOrg, CurrentSiteID As String
    Public StartPC As String
    ''' <summary>
    ''' Set by the two SMS buttons just before the picker opens and read by MyEvent's "SMS" case.
    ''' </summary>
    Private WhichSMS As String
    ''' <summary>
    ''' "AP" or "AR", and RowChosen is the row index, both taken from the ellipsis click so MyEvent
    ''' can write the chosen account into the right grid row.
    ''' </summary>
    Private GridChosen As String
    Private RowChosen As Integer

    ''' <summary>
    ''' The settings this window keeps in Automation.ini rather than in the Control row: control
    ''' name, section, key. A CheckBox is stored as "1" or "0", anything else as its text, the way
    ''' GetControlVariables_ and the other readers of these keys expect.
    ''' </summary>
    Private Shared ReadOnly IniSettings(,) As String = {
        {"AutoLogout", "Users", "Logout"}, {"Startup", "Diary", "Startup"}, {"ARDCheck", "Diary", "AutoRefresh"},
        {"JobCardLayout", "Layout", "JobCard"}, {"DiarySASP", "SASP", "Diary"}, {"PrintoutSASP", "SASP", "Printout"},
        {"DCEnable", "Discount", "Enabled"}, {"DCPercent", "Discount", "Percent"}, {"DCShow", "Discount", "Show"},
        {"POSInterface", "POS", "Enabled"}, {"POSFolder", "POS", "Folder"}, {"ClockCheckTime", "General", "ClockCheckTime"},
        {"MailServer", "Config", "MailServer"}, {"SMTPPort", "Config", "SMTPPort"}, {"SMTPUser", "Config", "SMTPUser"},
        {"SMTPPass", "Config", "SMTPPass"}, {"SMTPFrom", "Config", "SMTPFrom"}, {"SMTPReplyTo", "Config", "SMTPReplyTo"},
        {"SMSReplies", "SMS", "Replies"}, {"SiteMessages", "Messages", "Site"}, {"RemoteListen", "Remote", "Listen"},
        {"RemoteBookings", "Remote", "Bookings"}, {"CSSCheck", "Repco", "CSS"}, {"EnhancedResponse", "Enhanced", "Response"},
        {"RID", "RID", "RID"}, {"RIDProfit", "RID", "RIDProfit"}, {"CID", "CID", "CID"}, {"CIDProfit", "CID", "CIDProfit"},
        {"NavEnable", "Navigator", "NavEnable"}, {"NavSitecode", "Navigator", "NavSitecode"}, {"NavUsername", "Navigator", "NavUsername"},
        {"NavPassword", "Navigator", "NavPassword"}, {"NavServiceText", "Navigator", "NavServiceText"},
        {"NavUseQuote", "Navigator", "NavUseQuote"}, {"NavVehiclePrompt", "Navigator", "NavVehiclePrompt"},
        {"PROEnable", "PROLink", "PROEnable"}, {"PROSitecode", "PROLink", "PROSitecode"}, {"PROUsername", "PROLink", "PROUsername"},
        {"PROPassword", "PROLink", "PROPassword"}, {"PROServiceText", "PROLink", "PROServiceText"},
        {"PROUseQuote", "PROLink", "PROUseQuote"}, {"PROVehiclePrompt", "PROLink", "PROVehiclePrompt"},
        {"EzyEnable", "EzyParts", "EzyEnable"}, {"EzySitecode", "EzyParts", "EzySitecode"}, {"EzyServer", "EzyParts", "EzyServer"},
        {"EzyTerminalID", "EzyParts", "EzyTerminalID"}}

    Private Sub ControlForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CalendarActivate(Me)
        TimePickerActivate(Me)
    End Sub

    ''' <summary>
    ''' DoForm has filled the tagged controls from the Control row. This fills the rest: the names
    ''' of the linked records, the combos that stand for a hidden field, the INI settings, the
    ''' remote groups and the three grids.
    ''' </summary>
    Public Overrides Sub PrepMe()
        ' With FormReady False, the combo and check box handlers ignore the selections made below;
        ' otherwise, for example, LoadSubs filling PPMedia could rewrite PPMediaTypeID before
        ' FindComboNumberValue picks the stored item.
        FormReady = False

        ' Each linked record keeps its ID in a hidden box; the visible box shows the name looked
        ' up from that ID.
        Authorise.Text = GetUser(GetInteger(AuthoriseID.Text), False)
        Centre.Text = GetCentre(GetInteger(CentreID.Text))
        ' SetAccount also writes the ID box back as GetInteger's result, so whatever text it held
        ' is replaced by that number's text.
        SetAccount(DefPartsIncomeAccID, PartsIncome, GetInteger(DefPartsIncomeAccID.Text))
        SetAccount(DefPartsCOGSAccID, PartsCOGS, GetInteger(DefPartsCOGSAccID.Text))
        SetAccount(DefServicesIncomeAccID, ServicesIncome, GetInteger(DefServicesIncomeAccID.Text))
        SetAccount(IAG, InvAccGain, GetInteger(IAG.Text))
        SetAccount(IAL, InvAccLoss, GetInteger(IAL.Text))
        SetAccount(PPAccountID, PPAccount, GetInteger(PPAccountID.Text))
        SetAccount(BlinkAccID, BlinkAccount, GetInteger(BlinkAccID.Text))
        SetSupplier(RepcoSupplierID, RepcoSupplier, GetInteger(RepcoSupplierID.Text))
        SetSupplier(COVSupplierID, COVSupplier, GetInteger(COVSupplierID.Text))
        SetSupplier(CapSupplierID, CapSupplier, GetInteger(CapSupplierID.Text))
        DSMS.Text = GetSMS(GetInteger(DSMSID.Text), True)
        BSMS.Text = GetSMS(GetInteger(BSMSID.Text), True)
        ShowSMSAlphaTag.Text = SMSAlphaTag

        ' EntitleCalc 0 is 365 days and 1 is 52 weeks (PayrollForm); ProfitCheckOpt 0 asks, 1
        ' includes labour costs and 2 leaves them out (DoProfitReport).
        EntCalc.SelectedIndex = GetInteger(EntitleCalc.Text)
        ProfitCheckOption.SelectedIndex = GetInteger(ProfitCheckOpt.Text)
        ' Only media types with Payroll = True are listed; the next line then selects the item
        ' whose number matches the stored PPMediaTypeID.
        LoadSubs(PPMedia, "MediaTypes", "MediaTypeID", "MediaType", 0, False, "Payroll = True", True, False, "", "", "")
        FindComboNumberValue(PPMedia, GetInteger(PPMediaTypeID.Text))
        ' Only the day and month of the super payment date count (ReportModule.PayAdviceAndRemittance).
        SuperDayCombo.Items.Clear()
        SuperMonthCombo.Items.Clear()
        ' Days 1 to 31 go in at indexes 0 to 30; the month combo gets a name only on the first
        ' twelve passes, so month m sits at index m - 1.
        For i As Integer = 1 To 31
            SuperDayCombo.Items.Add(i.ToString)
            If i <= 12 Then SuperMonthCombo.Items.Add(MonthName(i))
        Next
        ' The arithmetic below takes the last two digits of this number as the day and the two
        ' before them as the month; for 20000315, 20000315 Mod 100 = 15 gives day index 14 and
        ' (20000315 \ 100) Mod 100 = 3 gives month index 2.
        Dim spd As Integer = GetMyDateFromString(SuperPayDate.Text)
        ' When the date is not valid, both combos stay unselected, and the SuperDayCombo handler
        ' then writes nothing until the user picks both.
        If ValidID(spd) Then
            SuperDayCombo.SelectedIndex = spd Mod 100 - 1
            SuperMonthCombo.SelectedIndex = (spd \ 100) Mod 100 - 1
        End If
        ' BookingTimeOpt 0 books a number of hours from now, anything else the set times.
        RadioButton1.Checked = (GetInteger(BookingTimeOpt.Text) = 0)
        ' The pair always disagrees, and OK writes BookingTimeOpt from RadioButton1 alone.
        RadioButton2.Checked = Not RadioButton1.Checked
        ' The box starts from the in-memory GlobModule.Security value, while OK writes the Control
        ' column from it directly.
        SecurityCheck.Checked = GlobModule.Security
        RemoteList.Items.Clear()
        ' Empty pieces are dropped, so "A;;B;" lists A and B only.
        For Each x As String In Split(RemoteGroup.Text, ";")
            If x <> "" Then RemoteList.Items.Add(x)
        Next

        ' This read mirrors the write loop in OKBut_Click. Every row must name a control on this
        ' form, because the result of FindFormControl is used with no Nothing check.
        For i As Integer = 0 To IniSettings.GetUpperBound(0)
            Dim C As Control = FindFormControl(Me, IniSettings(i, 0))
            If TypeOf C Is CheckBox Then
                ' Only a stored value that GetInteger turns into 1 ticks the box; a missing key or
                ' any other value leaves it unticked.
                DirectCast(C, CheckBox).Checked = (GetInteger(GetIniVal(IniSettings(i, 1), IniSettings(i, 2))) = 1)
            Else
                C.Text = GetIniVal(IniSettings(i, 1), IniSettings(i, 2))
            End If
        Next
        ' The clock check is off while no time is set (DoClockCheck).
        ClockCheckCheck.Checked = (ClockCheckTime.Text <> "")
        ' The default part types of the parts list: 1 Catalog, 2 Inventory, 4 Buy-In, 8 Rebuild,
        ' with 3 when none is set, as DoPicklist reads it.
        Dim PIBR As Integer = GetInteger(GetIniVal("PickLists", "PIBR"))
        ' Zero or less, as from a blank key, falls back to 3, which ticks Catalog and Inventory.
        If PIBR <= 0 Then PIBR = 3
        ' Each box tests one bit; for example, 13 = 1 + 4 + 8 ticks Catalog, Buy-In and Rebuild
        ' and leaves Inventory clear.
        ShowCatalog.Checked = (PIBR And 1) <> 0
        ShowInventory.Checked = (PIBR And 2) <> 0
        ShowBuyIns.Checked = (PIBR And 4) <> 0
        ShowRebuild.Checked = (PIBR And 8) <> 0

        ' A LockDate of 0 is no lock.
        DateLockCheck.Checked = (LockDate.Text <> "")
        ' These calls run after the INI values are loaded, so each group matches its box even when
        ' loading did not change the box and its CheckedChanged handler never fired.
        EnableGroup(DateLockCheck)
        EnableGroup(TrackCentre)
        EnableGroup(NavEnable)
        EnableGroup(PROEnable)
        EnableGroup(DCEnable)

        FormReady = True
        ' LoadGrids runs after FormReady is set, and none of the grid handlers check FormReady.
        LoadGrids()
    End Sub

    ''' <summary>
    ''' The default payment accounts of each bill-payment medium (DAccID for accounts payable,
    ''' DAccID2 for accounts receivable) and the PAYG gross inclusions, as
    ''' GetDefaultPaymentAccounts and GetGrossInclusions read them.
    ''' </summary>
    Private Sub LoadGrids()
        ' Both grids share one layout: column 0 is the media type ID, 1 its name, 2 the account ID
        ' and 3 the account name, which carries the ellipsis button.
        SetupGridFromArray(APGrid, "_MediaTypeID", "Media", "_AccountID", "Account")
        SetupGridFromArray(ARGrid, "_MediaTypeID", "Media", "_AccountID", "Account")
        APGrid.Cols(3).CellStyle.TypeFlags = iGCellTypeFlags.HasEllipsisButton
        ARGrid.Cols(3).CellStyle.TypeFlags = iGCellTypeFlags.HasEllipsisButton
        ' Each bill-payment medium adds one row to both grids in the same order, so row i is the
        ' same medium in APGrid and ARGrid; APGrid shows DAccID and ARGrid shows DAccID2.
        Dim DT As DataTable = MySQLGetDataTable("Select MediaTypeID,MediaType,DAccID,DAccID2 FROM MediaTypes WHERE BillPayment = True ORDER BY MediaTypeID", False)
        If DTHasResults(DT, False) Then
            For Each dr As DataRow In DT.Rows
                For Each G As iGrid In {APGrid, ARGrid}
                    Dim AccID As Integer = GetInteger(dr(If(G Is APGrid, "DAccID", "DAccID2")))
                    G.Rows.Add()
                    Dim i As Integer = G.Rows.Count - 1
                    G.Cells(i, 0).Value = dr("MediaTypeID")
                    G.Cells(i, 1).Value = dr("MediaType")
                    G.Cells(i, 2).Value = AccID
                    G.Cells(i, 3).Value = GetAccount(AccID, False)
                Next
            Next
        End If
        ' CleanupDT runs whether or not any rows came back.
        CleanupDT(DT)

        SetupGridFromArray(GrossGrid, "_PayTypeID", "Type", "^Gross")
        ' Only these five fixed pay types are shown. Column 2 holds the gross flag as a Boolean,
        ' which GrossGrid_CellClick toggles and SaveGridColumn writes back.
        DT = MySQLGetDataTable("SELECT paytypeid,PayType,gross FROM paytypes WHERE (paytypeid = 12 OR paytypeid = 13 OR paytypeid = 14 OR paytypeid = 30 OR paytypeid = 42)", False)
        If DTHasResults(DT, False) Then
            For Each dr As DataRow In DT.Rows
                GrossGrid.Rows.Add()
                Dim i As Integer = GrossGrid.Rows.Count - 1
                GrossGrid.Cells(i, 0).Value = dr("paytypeid")
                GrossGrid.Cells(i, 1).Value = dr("PayType")
                GrossGrid.Cells(i, 2).Value = GetBoolean(dr("gross"))
            Next
        End If
        CleanupDT(DT)
    End Sub

    ''' <summary>
    ''' Used on load and by MyEvent, so both paths keep the ID box and the name box in step.
    ''' </summary>
    Private Sub SetAccount(IDBox As TextBox, NameBox As TextBox, AccID As Integer)
        IDBox.Text = AccID.ToString
        NameBox.Text = GetAccount(AccID, False)
    End Sub

    Private Sub SetSupplier(IDBox As TextBox, NameBox As TextBox, SupID As Integer)
        IDBox.Text = SupID.ToString
        NameBox.Text = GetSupplier(SupID, False)
    End Sub

    ''' <summary>
    ''' The other controls in the check box's group are usable only while it is ticked.
    ''' </summary>
    Private Sub EnableGroup(Box As CheckBox)
        ' Every sibling in the box's container follows the box, including labels and nested
        ' containers, while the box itself stays enabled so it can be ticked again. Each such box
        ' therefore needs its own group container, or it would switch off unrelated controls.
        For Each C As Control In Box.Parent.Controls
            If C IsNot Box Then C.Enabled = Box.Checked
        Next
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        ' Written before UpdateForm so that the tagged BookingTimeOpt field is saved with the rest
        ' of the row.
        BookingTimeOpt.Text = If(RadioButton1.Checked, "0", "1")
        ' A blank time is what PrepMe reads as the clock check being off, so unticking clears it
        ' before the INI loop saves it.
        If Not ClockCheckCheck.Checked Then ClockCheckTime.Text = ""
        ' If UpdateForm fails, the method stops here, and the INI settings, the security column
        ' and the grids are not saved.
        If Not UpdateForm(Me, False, False) Then Exit Sub

        For i As Integer = 0 To IniSettings.GetUpperBound(0)
            Dim C As Control = FindFormControl(Me, IniSettings(i, 0))
            If TypeOf C Is CheckBox Then
                SetIniVal(IniSettings(i, 1), IniSettings(i, 2), If(DirectCast(C, CheckBox).Checked, "1", "0"))
            Else
                SetIniVal(IniSettings(i, 1), IniSettings(i, 2), C.Text)
            End If
        Next
        ' The bits are summed back from the boxes; Catalog and Buy-Ins alone give 1 + 4 = 5, and
        ' no boxes give 0, which PrepMe turns back into 3 next time.
        SetIniVal("PickLists", "PIBR", (If(ShowCatalog.Checked, 1, 0) + If(ShowInventory.Checked, 2, 0) + If(ShowBuyIns.Checked, 4, 0) + If(ShowRebuild.Checked, 8, 0)).ToString)

        ' Security is off only while the column holds the MD5 of "Disabled" (GetControlVariables_).
        MySQLExecute("UPDATE Control SET Security = @Security WHERE ControlID = @ControlID", False, "", False,
                     New Dictionary(Of String, Object) From {{"@Security", If(SecurityCheck.Checked, "", MyMD5("Disabled"))}, {"@ControlID", GetInteger(ControlID.Text)}})
        ' Every row is written, changed or not, keyed by the ID in column 0.
        SaveGridColumn(APGrid, "UPDATE MediaTypes SET DAccID = @Value WHERE MediaTypeID = @ID")
        SaveGridColumn(ARGrid, "UPDATE MediaTypes SET DAccID2 = @Value WHERE MediaTypeID = @ID")
        SaveGridColumn(GrossGrid, "UPDATE paytypes SET gross = @Value WHERE paytypeid = @ID")

        ' The program keeps these settings in memory from start-up, so read them again now.
        GetControlVariables()
        SaveOriginalValues()
        FinishForm(Me, "", 0)
    End Sub

    ''' <summary>
    ''' Writes column 2 of each row against the ID in column 0.
    ''' </summary>
    Private Sub SaveGridColumn(G As iGrid, SQL As String)
        ' The cell value goes to the database as it stands, an integer account ID or a Boolean
        ' gross flag, while the ID passes through GetInteger.
        For r As Integer = 0 To G.Rows.Count - 1
            MySQLExecute(SQL, False, "", False, New Dictionary(Of String, Object) From {{"@Value", G.Cells(r, 2).Value}, {"@ID", GetInteger(G.Cells(r, 0).Value)}})
        Next
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Close()
    End Sub

    ''' <summary>
    ''' Receives the result of each picker this form opens: what names the kind of record and id the
    ''' chosen one. Any other value of what is ignored.
    ''' </summary>
    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what
            Case "Account"
                Dim AccID As Integer = GetInteger(id)
                ' mode names the field that asked for the account; for "Grid", GridChosen and
                ' RowChosen name the payment-account row.
                Select Case mode
                    Case "PartsIncome" : SetAccount(DefPartsIncomeAccID, PartsIncome, AccID)
                    Case "PartsCOGS" : SetAccount(DefPartsCOGSAccID, PartsCOGS, AccID)
                    Case "ServicesIncome" : SetAccount(DefServicesIncomeAccID, ServicesIncome, AccID)
                    Case "InvAccGain" : SetAccount(IAG, InvAccGain, AccID)
                    Case "InvAccLoss" : SetAccount(IAL, InvAccLoss, AccID)
                    Case "PPAccount" : SetAccount(PPAccountID, PPAccount, AccID)
                    Case "BlinkAccount" : SetAccount(BlinkAccID, BlinkAccount, AccID)
                    Case "Grid"
                        Dim G As iGrid = If(GridChosen = "AP", APGrid, ARGrid)
                        G.Cells(RowChosen, 2).Value = AccID
                        G.Cells(RowChosen, 3).Value = GetAccount(AccID, False)
                        ' Flags the change, since the grids are not part of the tagged controls.
                        HaveGridChanges = True
                End Select
            Case "Supplier"
                Dim SupID As Integer = GetInteger(id)
                Select Case mode
                    Case "Repco" : SetSupplier(RepcoSupplierID, RepcoSupplier, SupID)
                    Case "COV" : SetSupplier(COVSupplierID, COVSupplier, SupID)
                    Case "Cap" : SetSupplier(CapSupplierID, CapSupplier, SupID)
                End Select
            ' Any value other than "D", including a WhichSMS that was never set, writes to the
            ' booking SMS.
            Case "SMS"
                ' WhichSMS is "D" for the job close SMS and "B" for the booking SMS.
                If WhichSMS = "D" Then
                    DSMSID.Text = GetInteger(id).ToString
                    DSMS.Text = GetSMS(GetInteger(id), True)
                Else
                    BSMSID.Text = GetInteger(id).ToString
                    BSMS.Text = GetSMS(GetInteger(id), True)
                End If
            ' The tax code, centre and user pickers each serve a single field, so they need no
            ' mode.
            Case "Tax Code"
                TaxCodeID.Text = GetInteger(id).ToString
                TaxCode.Text = GetTaxCode(GetInteger(id), False)
            Case "Centre"
                CentreID.Text = GetInteger(id).ToString
                Centre.Text = GetCentre(GetInteger(id))
            Case "User"
                AuthoriseID.Text = GetInteger(id).ToString
                Authorise.Text = GetUser(GetInteger(id), False)
        End Select
    End Sub

    Private Sub PickAccount(Which As String, AccID As Integer)
        ' mode must be set before the picker opens, because MyEvent reads it only when the choice
        ' comes back; opening another picker in between changes where the first answer lands.
        mode = Which
        DoPicklist(PickMode.PM_Accounts, False, "", FormID, AccID, "", 0, False, False, False, Nothing)
    End Sub

    Private Sub PickSupplier(Which As String, SupID As Integer)
        mode = Which
        DoPicklist(PickMode.PM_Suppliers, False, "", FormID, SupID, "", 0, False, False, False, Nothing)
    End Sub

    Private Sub SelectPIBut_Click(sender As Object, e As EventArgs) Handles SelectPIBut.Click
        PickAccount("PartsIncome", GetInteger(DefPartsIncomeAccID.Text))
    End Sub

    Private Sub SelectPCBut_Click(sender As Object, e As EventArgs) Handles SelectPCBut.Click
        PickAccount("PartsCOGS", GetInteger(DefPartsCOGSAccID.Text))
    End Sub

    Private Sub SelectSIBut_Click(sender As Object, e As EventArgs) Handles SelectSIBut.Click
        PickAccount("ServicesIncome", GetInteger(DefServicesIncomeAccID.Text))
    End Sub

    Private Sub SelectIAGBut_Click(sender As Object, e As EventArgs) Handles SelectIAGBut.Click
        PickAccount("InvAccGain", GetInteger(IAG.Text))
    End Sub

    Private Sub SelectIALBut_Click(sender As Object, e As EventArgs) Handles SelectIALBut.Click
        PickAccount("InvAccLoss", GetInteger(IAL.Text))
    End Sub

    Private Sub SelectPPAccBut_Click(sender As Object, e As EventArgs) Handles SelectPPAccBut.Click
        PickAccount("PPAccount", GetInteger(PPAccountID.Text))
    End Sub

    Private Sub SelectBlinkBut_Click(sender As Object, e As EventArgs) Handles SelectBlinkBut.Click
        PickAccount("BlinkAccount", GetInteger(BlinkAccID.Text))
    End Sub

    Private Sub APGrid_CellEllipsisButtonClick(sender As Object, e As iGEllipsisButtonClickEventArgs) Handles APGrid.CellEllipsisButtonClick, ARGrid.CellEllipsisButtonClick
        ' One handler serves both grids; the sender decides AP or AR, and the row's current
        ' account ID is passed to the picker.
        GridChosen = If(sender Is APGrid, "AP", "AR")
        RowChosen = e.RowIndex
        PickAccount("Grid", GetInteger(DirectCast(sender, iGrid).Cells(RowChosen, 2).Value))
    End Sub

    Private Sub APGrid_RequestEdit(sender As Object, e As iGRequestEditEventArgs) Handles APGrid.RequestEdit, ARGrid.RequestEdit
        ' The account is set only through the ellipsis picker.
        e.DoDefault = False
    End Sub

    Private Sub GrossGrid_CellClick(sender As Object, e As iGCellClickEventArgs) Handles GrossGrid.CellClick
        ' Only the gross column toggles; clicks on the ID or name cells do nothing.
        If e.ColIndex = 2 Then
            Grid_CheckClick(GrossGrid, e.RowIndex, e.ColIndex)
            HaveGridChanges = True
        End If
    End Sub

    Private Sub ChooseRepcoSupplierBut_Click(sender As Object, e As EventArgs) Handles ChooseRepcoSupplierBut.Click
        PickSupplier("Repco", GetInteger(RepcoSupplierID.Text))
    End Sub

    Private Sub ChooseCOVSupplierBut_Click(sender As Object, e As EventArgs) Handles ChooseCOVSupplierBut.Click
        PickSupplier("COV", GetInteger(COVSupplierID.Text))
    End Sub

    Private Sub ChooseCapSupplierBut_Click(sender As Object, e As EventArgs) Handles ChooseCapSupplierBut.Click
        PickSupplier("Cap", GetInteger(CapSupplierID.Text))
    End Sub

    Private Sub ChooseDSMSBut_Click(sender As Object, e As EventArgs) Handles ChooseDSMSBut.Click
        ' Marks the job close SMS as the target before the shared SMS picker opens.
        WhichSMS = "D"
        DoPicklist(PickMode.PM_SMSs, False, "", FormID, GetInteger(DSMSID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub ChooseBSMSBut_Click(sender As Object, e As EventArgs) Handles ChooseBSMSBut.Click
        WhichSMS = "B"
        DoPicklist(PickMode.PM_SMSs, False, "", FormID, GetInteger(BSMSID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub SelectTaxCodeBut_Click(sender As Object, e As EventArgs) Handles SelectTaxCodeBut.Click
        DoPicklist(PickMode.PM_TaxCodes, False, "", FormID, GetInteger(TaxCodeID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub SelectCentreBut_Click(sender As Object, e As EventArgs) Handles SelectCentreBut.Click
        DoPicklist(PickMode.PM_Centres, False, "", FormID, GetInteger(CentreID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub SelectAuthoriseBut_Click(sender As Object, e As EventArgs) Handles SelectAuthoriseBut.Click
        DoPicklist(PickMode.PM_Users, False, "", FormID, GetInteger(AuthoriseID.Text), "", 0, False, False, False, Nothing)
    End Sub

    ''' <summary>
    ''' The users list: its New and Edit open UserDetailsForm (DoForm PM_Users, as DoUser does)
    ''' for the user's login and permissions.
    ''' </summary>
    Private Sub ManageUsersBut_Click(sender As Object, e As EventArgs) Handles ManageUsersBut.Click
        ' Unlike the field pickers, this call passes 0 where they pass FormID and the current ID.
        DoPicklist(PickMode.PM_Users, False, "", 0, 0, "", 0, False, False, False, Nothing)
    End Sub

    Private Sub CCSBut_Click(sender As Object, e As EventArgs) Handles CCSBut.Click
        ' The card types carry the surcharges (RememberCardTypes).
        DoPicklist(PickMode.PM_CardTypes, False, "", 0, 0, "", 0, False, False, False, Nothing)
    End Sub

    ''' <summary>
    ''' One handler serves four group boxes. It does not check FormReady, so groups also follow the
    ''' values set while PrepMe loads.
    ''' </summary>
    Private Sub EnableGroup_CheckedChanged(sender As Object, e As EventArgs) Handles TrackCentre.CheckedChanged, NavEnable.CheckedChanged, PROEnable.CheckedChanged, DCEnable.CheckedChanged
        EnableGroup(DirectCast(sender, CheckBox))
    End Sub

    Private Sub DateLockCheck_CheckedChanged(sender As Object, e As EventArgs) Handles DateLockCheck.CheckedChanged
        ' With no date the lock is off: LockDate is stored as 0.
        EnableGroup(DateLockCheck)
        If Not DateLockCheck.Checked Then LockDate.Text = ""
    End Sub

    Private Sub LockDateBut_Click(sender As Object, e As EventArgs) Handles LockDateBut.Click
        CalendarSelector(Me, LockDate)
    End Sub

    ''' <summary>
    ''' Opens the time picker for the booking start time.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        TimePicker(Me, BookingStartTime)
    End Sub

    Private Sub EntCalc_SelectedIndexChanged(sender As Object, e As EventArgs) Handles EntCalc.SelectedIndexChanged
        ' The FormReady guard stops PrepMe's own selection from writing back; the index, 0 or 1,
        ' is stored as text in the tagged field.
        If FormReady Then EntitleCalc.Text = EntCalc.SelectedIndex.ToString
    End Sub

    Private Sub ProfitCheckOption_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ProfitCheckOption.SelectedIndexChanged
        If FormReady Then ProfitCheckOpt.Text = ProfitCheckOption.SelectedIndex.ToString
    End Sub

    Private Sub PPMedia_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PPMedia.SelectedIndexChanged
        ' Only a MyComboItem carries the media type ID, so any other selection leaves
        ' PPMediaTypeID unchanged.
        If FormReady AndAlso TypeOf PPMedia.SelectedItem Is MyComboItem Then PPMediaTypeID.Text = DirectCast(PPMedia.SelectedItem, MyComboItem).IntValue.ToString
    End Sub

    Private Sub SuperDayCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SuperDayCombo.SelectedIndexChanged, SuperMonthCombo.SelectedIndexChanged
        ' Both combos share this handler, and nothing is written until both have a selection.
        If Not FormReady OrElse SuperDayCombo.SelectedIndex < 0 OrElse SuperMonthCombo.SelectedIndex < 0 Then Exit Sub
        ' A leap year keeps 29 February; a day past the month's end becomes its last day.
        Dim m As Integer = SuperMonthCombo.SelectedIndex + 1
        ' Year 2000 is used as a fixed year; day 31 with April gives Math.Min(31, 30) = 30 and
        ' "30/04/00", and day 29 with February stays "29/02/00".
        SuperPayDate.Text = New Date(2000, m, Math.Min(SuperDayCombo.SelectedIndex + 1, Date.DaysInMonth(2000, m))).ToString("dd/MM/yy")
    End Sub

    Private Sub AddRemoteBut_Click(sender As Object, e As EventArgs) Handles AddRemoteBut.Click
        ' The groups are kept as one ";"-separated field, so a name may not hold a ";".
        Dim x As String = Replace(Trim(InputBox("Enter the remote group:", "Add remote group")), ";", "")
        If x <> "" AndAlso Not RemoteList.Items.Contains(x) Then
            RemoteList.Items.Add(x)
            ' The field is rebuilt from the whole list in list order, not appended to.
            RemoteGroup.Text = Join(RemoteList.Items.Cast(Of String).ToArray, ";")
        End If
    End Sub

    Private Sub RemoveRemoteBut_Click(sender As Object, e As EventArgs) Handles RemoveRemoteBut.Click
        ' With nothing selected, the click does nothing.
        If RemoteList.SelectedIndex < 0 Then Exit Sub
        RemoteList.Items.RemoveAt(RemoteList.SelectedIndex)
        RemoteGroup.Text = Join(RemoteList.Items.Cast(Of String).ToArray, ";")
    End Sub

    ''' <summary>
    ''' Ticking the alpha tag with no tag known asks for one first; SetAlphaForm ticks the box
    ''' through ConfirmAlphaCheck once the request is accepted.
    ''' </summary>
    Private Sub SMSAlpha_CheckedChanged(sender As Object, e As EventArgs) Handles SMSAlpha.CheckedChanged
        ' The FormReady guard keeps ConfirmAlphaCheck's own tick from reopening the request form.
        If FormReady AndAlso SMSAlpha.Checked AndAlso SMSAlphaTag = "" Then
            ' The box is unticked at once, so it stays off unless SetAlphaForm confirms.
            SMSAlpha.Checked = False
            MyShowForm(New SetAlphaForm With {.DependencyID = FormID})
        End If
    End Sub

    ''' <summary>
    ''' FormReady is dropped while ticking, because SMSAlphaTag may still be empty here and the
    ''' handler would otherwise untick the box and open SetAlphaForm again.
    ''' </summary>
    Public Sub ConfirmAlphaCheck()
        FormReady = False
        SMSAlpha.Checked = True
        FormReady = True
    End Sub

    Private Sub CustomEmailsButton_Click(sender As Object, e As EventArgs) Handles CustomEmailsButton.Click
        GoToUniqueForm(GetType(EEEBaseForm), False, 0)
    End Sub

    Private Sub EditEEBut_Click(sender As Object, e As EventArgs) Handles EditEEBut.Click
        Dim EEE As New EEEForm
        ' When SetMode returns False, the form is never shown and is disposed instead.
        If EEE.SetMode(FormID, "EE") Then
            MyShowForm(EEE)
        Else
            EEE.Dispose()
        End If
    End Sub

    Private Sub UMMBut_Click(sender As Object, e As EventArgs) Handles UMMBut.Click
        ' [Config] UMM "Yes" sends email through the relay in place of the SMTP settings
        ' (EmailModule).
        SetIniVal("Config", "UMM", If(YesNo("Send emails through the email relay instead of these SMTP settings?", "Email relay"), "Yes", "No"))
    End Sub

    Private Sub NodeBut_Click(sender As Object, e As EventArgs) Handles NodeBut.Click
        ' NodeForm copies the navigator settings from this window to NodeSettings.
        GoToUniqueForm(GetType(NodeForm), False, FormID)
    End Sub

    Private Sub MyACBut_Click(sender As Object, e As EventArgs) Handles MyACBut.Click
        GoToUniqueForm(GetType(MyACSettingsForm), True, 0)
    End Sub

    Private Sub PrintSetBut_Click(sender As Object, e As EventArgs) Handles PrintSetBut.Click
        GoToUniqueForm(GetType(PrinterSettingsForm), False, 0)
    End Sub

    Private Sub ResetPLBut_Click(sender As Object, e As EventArgs) Handles ResetPLBut.Click
        ' Every PickMode from PM_Clients up to, but not including, PM_DisplayCat is reset, so this
        ' depends on the enum's order; a mode added after PM_DisplayCat is not reset.
        For m As PickMode = PickMode.PM_Clients To PickMode.PM_DisplayCat - 1
            PickList_ResetPosition(m)
        Next
    End Sub

    ''' <summary>
    ''' These events need no work of their own: the clicks on the tabs and grids, and the startup
    ''' screen and special message, which are only read when OK saves them.
    ''' </summary>
    Private Sub NoWork() Handles TabPage2.Click, TabPage4.Click, APGrid.Click, ARGrid.Click, GrossGrid.Click,
            Startup.SelectedIndexChanged, SpecialMessage.TextChanged
    End Sub

End Class
