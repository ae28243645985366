<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PicklistForm
    Inherits Automation.MyBaseFormClass

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        TheGrid = New TenTec.Windows.iGridLib.iGrid()
        SearchLabel = New Label()
        SearchText = New TextBox()
        NumRecs = New Label()
        ShowPartsFrame = New GroupBox()
        ShowCatalog = New CheckBox()
        ShowInventory = New CheckBox()
        ShowBuyIns = New CheckBox()
        ShowRebuild = New CheckBox()
        NewBut = New Button()
        EditBut = New Button()
        DeleteBut = New Button()
        VehiclesBut = New Button()
        ClientBut = New Button()
        EnquiryBut = New Button()
        BookingBut = New Button()
        ScanBut = New Button()
        PaymentBut = New Button()
        EmailBut = New Button()
        SMSBut = New Button()
        MyACBut = New Button()
        CancelBut = New Button()
        OKBut = New Button()
        CType(TheGrid, ComponentModel.ISupportInitialize).BeginInit()
        ShowPartsFrame.SuspendLayout()
        SuspendLayout()
        ' 
        ' TheGrid
        ' 
        TheGrid.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        TheGrid.DefaultAutoGroupRow.Height = 19
        TheGrid.DefaultCol.AllowMoving = False
        TheGrid.DefaultRow.Height = 19
        TheGrid.DefaultRow.NormalCellHeight = 19
        TheGrid.Font = New Font("Tahoma", 9F)
        TheGrid.Header.Height = 18
        TheGrid.Location = New Point(13, 12)
        TheGrid.Margin = New Padding(4, 3, 4, 3)
        TheGrid.Name = "TheGrid"
        TheGrid.ReadOnly = True
        TheGrid.RowMode = True
        TheGrid.Size = New Size(1128, 535)
        TheGrid.TabIndex = 0
        ' 
        ' SearchLabel
        ' 
        SearchLabel.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        SearchLabel.AutoSize = True
        SearchLabel.Location = New Point(13, 566)
        SearchLabel.Name = "SearchLabel"
        SearchLabel.Size = New Size(46, 14)
        SearchLabel.TabIndex = 1
        SearchLabel.Text = "Search"
        ' 
        ' SearchText
        ' 
        SearchText.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        SearchText.Location = New Point(66, 563)
        SearchText.Margin = New Padding(4, 3, 4, 3)
        SearchText.MaxLength = 100
        SearchText.Name = "SearchText"
        SearchText.Size = New Size(250, 22)
        SearchText.TabIndex = 2
        ' 
        ' NumRecs
        ' 
        NumRecs.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        NumRecs.AutoSize = True
        NumRecs.Location = New Point(330, 566)
        NumRecs.Name = "NumRecs"
        NumRecs.Size = New Size(64, 14)
        NumRecs.TabIndex = 3
        NumRecs.Text = "no records"
        ' 
        ' ShowPartsFrame
        ' 
        ShowPartsFrame.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        ShowPartsFrame.Controls.Add(ShowCatalog)
        ShowPartsFrame.Controls.Add(ShowInventory)
        ShowPartsFrame.Controls.Add(ShowBuyIns)
        ShowPartsFrame.Controls.Add(ShowRebuild)
        ShowPartsFrame.Location = New Point(470, 549)
        ShowPartsFrame.Name = "ShowPartsFrame"
        ShowPartsFrame.Size = New Size(420, 50)
        ShowPartsFrame.TabIndex = 4
        ShowPartsFrame.TabStop = False
        ShowPartsFrame.Text = "Part types to show"
        ShowPartsFrame.Visible = False
        ' 
        ' ShowCatalog
        ' 
        ShowCatalog.AutoSize = True
        ShowCatalog.Location = New Point(12, 21)
        ShowCatalog.Name = "ShowCatalog"
        ShowCatalog.Size = New Size(69, 18)
        ShowCatalog.TabIndex = 0
        ShowCatalog.Text = "Catalog"
        ShowCatalog.UseVisualStyleBackColor = True
        ' 
        ' ShowInventory
        ' 
        ShowInventory.AutoSize = True
        ShowInventory.Location = New Point(110, 21)
        ShowInventory.Name = "ShowInventory"
        ShowInventory.Size = New Size(79, 18)
        ShowInventory.TabIndex = 1
        ShowInventory.Text = "Inventory"
        ShowInventory.UseVisualStyleBackColor = True
        ' 
        ' ShowBuyIns
        ' 
        ShowBuyIns.AutoSize = True
        ShowBuyIns.Location = New Point(218, 21)
        ShowBuyIns.Name = "ShowBuyIns"
        ShowBuyIns.Size = New Size(67, 18)
        ShowBuyIns.TabIndex = 2
        ShowBuyIns.Text = "Buy-Ins"
        ShowBuyIns.UseVisualStyleBackColor = True
        ' 
        ' ShowRebuild
        ' 
        ShowRebuild.AutoSize = True
        ShowRebuild.Location = New Point(316, 21)
        ShowRebuild.Name = "ShowRebuild"
        ShowRebuild.Size = New Size(75, 18)
        ShowRebuild.TabIndex = 3
        ShowRebuild.Text = "Rebuilds"
        ShowRebuild.UseVisualStyleBackColor = True
        ' 
        ' NewBut
        ' 
        NewBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        NewBut.Location = New Point(13, 618)
        NewBut.Margin = New Padding(4, 3, 4, 3)
        NewBut.Name = "NewBut"
        NewBut.Size = New Size(78, 67)
        NewBut.TabIndex = 5
        NewBut.Text = "New"
        NewBut.UseVisualStyleBackColor = True
        ' 
        ' EditBut
        ' 
        EditBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        EditBut.Location = New Point(99, 618)
        EditBut.Margin = New Padding(4, 3, 4, 3)
        EditBut.Name = "EditBut"
        EditBut.Size = New Size(78, 67)
        EditBut.TabIndex = 6
        EditBut.Text = "Edit"
        EditBut.UseVisualStyleBackColor = True
        ' 
        ' DeleteBut
        ' 
        DeleteBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        DeleteBut.Location = New Point(185, 618)
        DeleteBut.Margin = New Padding(4, 3, 4, 3)
        DeleteBut.Name = "DeleteBut"
        DeleteBut.Size = New Size(78, 67)
        DeleteBut.TabIndex = 7
        DeleteBut.Text = "Delete"
        DeleteBut.UseVisualStyleBackColor = True
        ' 
        ' VehiclesBut
        ' 
        VehiclesBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        VehiclesBut.Location = New Point(271, 618)
        VehiclesBut.Margin = New Padding(4, 3, 4, 3)
        VehiclesBut.Name = "VehiclesBut"
        VehiclesBut.Size = New Size(78, 67)
        VehiclesBut.TabIndex = 8
        VehiclesBut.Text = "Vehicles"
        VehiclesBut.UseVisualStyleBackColor = True
        VehiclesBut.Visible = False
        ' 
        ' ClientBut
        ' 
        ClientBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        ClientBut.Location = New Point(271, 618)
        ClientBut.Margin = New Padding(4, 3, 4, 3)
        ClientBut.Name = "ClientBut"
        ClientBut.Size = New Size(78, 67)
        ClientBut.TabIndex = 9
        ClientBut.Text = "Client"
        ClientBut.UseVisualStyleBackColor = True
        ClientBut.Visible = False
        ' 
        ' EnquiryBut
        ' 
        EnquiryBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        EnquiryBut.Location = New Point(271, 618)
        EnquiryBut.Margin = New Padding(4, 3, 4, 3)
        EnquiryBut.Name = "EnquiryBut"
        EnquiryBut.Size = New Size(78, 67)
        EnquiryBut.TabIndex = 10
        EnquiryBut.Text = "Enquiry"
        EnquiryBut.UseVisualStyleBackColor = True
        EnquiryBut.Visible = False
        ' 
        ' BookingBut
        ' 
        BookingBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        BookingBut.Location = New Point(357, 618)
        BookingBut.Margin = New Padding(4, 3, 4, 3)
        BookingBut.Name = "BookingBut"
        BookingBut.Size = New Size(78, 67)
        BookingBut.TabIndex = 11
        BookingBut.Text = "Booking"
        BookingBut.UseVisualStyleBackColor = True
        BookingBut.Visible = False
        ' 
        ' ScanBut
        ' 
        ScanBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        ScanBut.Location = New Point(357, 618)
        ScanBut.Margin = New Padding(4, 3, 4, 3)
        ScanBut.Name = "ScanBut"
        ScanBut.Size = New Size(78, 67)
        ScanBut.TabIndex = 12
        ScanBut.Text = "Scan"
        ScanBut.UseVisualStyleBackColor = True
        ScanBut.Visible = False
        ' 
        ' PaymentBut
        ' 
        PaymentBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        PaymentBut.Location = New Point(443, 618)
        PaymentBut.Margin = New Padding(4, 3, 4, 3)
        PaymentBut.Name = "PaymentBut"
        PaymentBut.Size = New Size(78, 67)
        PaymentBut.TabIndex = 13
        PaymentBut.Text = "Payment"
        PaymentBut.UseVisualStyleBackColor = True
        PaymentBut.Visible = False
        ' 
        ' EmailBut
        ' 
        EmailBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        EmailBut.Location = New Point(529, 618)
        EmailBut.Margin = New Padding(4, 3, 4, 3)
        EmailBut.Name = "EmailBut"
        EmailBut.Size = New Size(78, 67)
        EmailBut.TabIndex = 14
        EmailBut.Text = "Email"
        EmailBut.UseVisualStyleBackColor = True
        EmailBut.Visible = False
        ' 
        ' SMSBut
        ' 
        SMSBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        SMSBut.Location = New Point(615, 618)
        SMSBut.Margin = New Padding(4, 3, 4, 3)
        SMSBut.Name = "SMSBut"
        SMSBut.Size = New Size(78, 67)
        SMSBut.TabIndex = 15
        SMSBut.Text = "SMS"
        SMSBut.UseVisualStyleBackColor = True
        SMSBut.Visible = False
        ' 
        ' MyACBut
        ' 
        MyACBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        MyACBut.Location = New Point(701, 618)
        MyACBut.Margin = New Padding(4, 3, 4, 3)
        MyACBut.Name = "MyACBut"
        MyACBut.Size = New Size(78, 67)
        MyACBut.TabIndex = 16
        MyACBut.Text = "MyAC"
        MyACBut.UseVisualStyleBackColor = True
        MyACBut.Visible = False
        ' 
        ' CancelBut
        ' 
        CancelBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        CancelBut.Location = New Point(977, 618)
        CancelBut.Margin = New Padding(4, 3, 4, 3)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New Size(78, 67)
        CancelBut.TabIndex = 17
        CancelBut.Text = "Cancel"
        CancelBut.UseVisualStyleBackColor = True
        CancelBut.Visible = False
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.Location = New Point(1063, 618)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 18
        OKBut.Text = "OK"
        OKBut.UseVisualStyleBackColor = True
        ' 
        ' PicklistForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1154, 697)
        Controls.Add(TheGrid)
        Controls.Add(SearchLabel)
        Controls.Add(SearchText)
        Controls.Add(NumRecs)
        Controls.Add(ShowPartsFrame)
        Controls.Add(NewBut)
        Controls.Add(EditBut)
        Controls.Add(DeleteBut)
        Controls.Add(VehiclesBut)
        Controls.Add(ClientBut)
        Controls.Add(EnquiryBut)
        Controls.Add(BookingBut)
        Controls.Add(ScanBut)
        Controls.Add(PaymentBut)
        Controls.Add(EmailBut)
        Controls.Add(SMSBut)
        Controls.Add(MyACBut)
        Controls.Add(CancelBut)
        Controls.Add(OKBut)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "PicklistForm"
        StartPosition = FormStartPosition.Manual
        Text = "List"
        CType(TheGrid, ComponentModel.ISupportInitialize).EndInit()
        ShowPartsFrame.ResumeLayout(False)
        ShowPartsFrame.PerformLayout()
        ResumeLayout(False)
        PerformLayout()

    End Sub

    Friend WithEvents TheGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents SearchLabel As Label
    Friend WithEvents SearchText As TextBox
    Friend WithEvents NumRecs As Label
    Friend WithEvents ShowPartsFrame As GroupBox
    Friend WithEvents ShowCatalog As CheckBox
    Friend WithEvents ShowInventory As CheckBox
    Friend WithEvents ShowBuyIns As CheckBox
    Friend WithEvents ShowRebuild As CheckBox
    Friend WithEvents NewBut As Button
    Friend WithEvents EditBut As Button
    Friend WithEvents DeleteBut As Button
    Friend WithEvents VehiclesBut As Button
    Friend WithEvents ClientBut As Button
    Friend WithEvents EnquiryBut As Button
    Friend WithEvents BookingBut As Button
    Friend WithEvents ScanBut As Button
    Friend WithEvents PaymentBut As Button
    Friend WithEvents EmailBut As Button
    Friend WithEvents SMSBut As Button
    Friend WithEvents MyACBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents OKBut As Button
End Class
