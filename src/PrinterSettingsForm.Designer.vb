<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrinterSettingsForm
    Inherits MyBaseFormClass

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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ReportPrinter = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.InvoicePrinter = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.JobCardPrinter = New System.Windows.Forms.ComboBox()
        Me.PromptForPrinter = New System.Windows.Forms.CheckBox()
        Me.PromptForCopies = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ReceiptPrinter = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ReceiptBaud = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.InvoiceReceiptPrinter = New System.Windows.Forms.ComboBox()
        Me.ReceiptCash = New System.Windows.Forms.CheckBox()
        Me.ReceiptPayRec = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.InvoiceFormat = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.JobCardFormat = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.BookingSheetFormat = New System.Windows.Forms.ComboBox()
        Me.UsingLetterhead = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.HeaderSpace = New System.Windows.Forms.TextBox()
        Me.AlwaysShowHeader = New System.Windows.Forms.CheckBox()
        Me.HidePageNumber = New System.Windows.Forms.CheckBox()
        Me.PrintLogos = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Logo = New System.Windows.Forms.TextBox()
        Me.LogoBut = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.BarColourBut = New System.Windows.Forms.Button()
        Me.BarColour = New System.Windows.Forms.TextBox()
        Me.MergeServices = New System.Windows.Forms.CheckBox()
        Me.DuplicateInvoices = New System.Windows.Forms.CheckBox()
        Me.JobCardExcludeClient = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Col_Qty = New System.Windows.Forms.CheckBox()
        Me.Col_Desc = New System.Windows.Forms.CheckBox()
        Me.Col_PartNo = New System.Windows.Forms.CheckBox()
        Me.Col_RRP = New System.Windows.Forms.CheckBox()
        Me.Col_UnitPrice = New System.Windows.Forms.CheckBox()
        Me.Col_TotalEx = New System.Windows.Forms.CheckBox()
        Me.Col_Tax = New System.Windows.Forms.CheckBox()
        Me.Col_TaxCode = New System.Windows.Forms.CheckBox()
        Me.Col_TotalInc = New System.Windows.Forms.CheckBox()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ReportPrinter)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.InvoicePrinter)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.JobCardPrinter)
        Me.GroupBox1.Controls.Add(Me.PromptForPrinter)
        Me.GroupBox1.Controls.Add(Me.PromptForCopies)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(676, 118)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Printers"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.ReceiptPrinter)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.ReceiptBaud)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.InvoiceReceiptPrinter)
        Me.GroupBox2.Controls.Add(Me.ReceiptCash)
        Me.GroupBox2.Controls.Add(Me.ReceiptPayRec)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 136)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(676, 90)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Receipt printer"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.InvoiceFormat)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.JobCardFormat)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.BookingSheetFormat)
        Me.GroupBox3.Controls.Add(Me.UsingLetterhead)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.HeaderSpace)
        Me.GroupBox3.Controls.Add(Me.AlwaysShowHeader)
        Me.GroupBox3.Controls.Add(Me.HidePageNumber)
        Me.GroupBox3.Controls.Add(Me.PrintLogos)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Logo)
        Me.GroupBox3.Controls.Add(Me.LogoBut)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.BarColourBut)
        Me.GroupBox3.Controls.Add(Me.BarColour)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 232)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(676, 140)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Layout"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.MergeServices)
        Me.GroupBox4.Controls.Add(Me.DuplicateInvoices)
        Me.GroupBox4.Controls.Add(Me.JobCardExcludeClient)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.Col_Qty)
        Me.GroupBox4.Controls.Add(Me.Col_Desc)
        Me.GroupBox4.Controls.Add(Me.Col_PartNo)
        Me.GroupBox4.Controls.Add(Me.Col_RRP)
        Me.GroupBox4.Controls.Add(Me.Col_UnitPrice)
        Me.GroupBox4.Controls.Add(Me.Col_TotalEx)
        Me.GroupBox4.Controls.Add(Me.Col_Tax)
        Me.GroupBox4.Controls.Add(Me.Col_TaxCode)
        Me.GroupBox4.Controls.Add(Me.Col_TotalInc)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 378)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(676, 104)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Invoices"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(15, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Reports"
        Me.Label1.AutoSize = True
        '
        'ReportPrinter
        '
        Me.ReportPrinter.Location = New System.Drawing.Point(130, 24)
        Me.ReportPrinter.Name = "ReportPrinter"
        Me.ReportPrinter.Size = New System.Drawing.Size(300, 22)
        Me.ReportPrinter.TabIndex = 5
        Me.ReportPrinter.Tag = "Print"
        Me.ReportPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.ReportPrinter.FormattingEnabled = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(15, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Invoices"
        Me.Label2.AutoSize = True
        '
        'InvoicePrinter
        '
        Me.InvoicePrinter.Location = New System.Drawing.Point(130, 52)
        Me.InvoicePrinter.Name = "InvoicePrinter"
        Me.InvoicePrinter.Size = New System.Drawing.Size(300, 22)
        Me.InvoicePrinter.TabIndex = 7
        Me.InvoicePrinter.Tag = "Print"
        Me.InvoicePrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.InvoicePrinter.FormattingEnabled = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(15, 83)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Job cards"
        Me.Label3.AutoSize = True
        '
        'JobCardPrinter
        '
        Me.JobCardPrinter.Location = New System.Drawing.Point(130, 80)
        Me.JobCardPrinter.Name = "JobCardPrinter"
        Me.JobCardPrinter.Size = New System.Drawing.Size(300, 22)
        Me.JobCardPrinter.TabIndex = 9
        Me.JobCardPrinter.Tag = "Print"
        Me.JobCardPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.JobCardPrinter.FormattingEnabled = True
        '
        'PromptForPrinter
        '
        Me.PromptForPrinter.Location = New System.Drawing.Point(450, 26)
        Me.PromptForPrinter.Name = "PromptForPrinter"
        Me.PromptForPrinter.TabIndex = 10
        Me.PromptForPrinter.Tag = "Print"
        Me.PromptForPrinter.Text = "Prompt for printer"
        Me.PromptForPrinter.AutoSize = True
        Me.PromptForPrinter.UseVisualStyleBackColor = True
        '
        'PromptForCopies
        '
        Me.PromptForCopies.Location = New System.Drawing.Point(450, 54)
        Me.PromptForCopies.Name = "PromptForCopies"
        Me.PromptForCopies.TabIndex = 11
        Me.PromptForCopies.Tag = "Print"
        Me.PromptForCopies.Text = "Prompt for copies"
        Me.PromptForCopies.AutoSize = True
        Me.PromptForCopies.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(450, 83)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "(blank: default printer)"
        Me.Label4.AutoSize = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(15, 27)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Port"
        Me.Label5.AutoSize = True
        '
        'ReceiptPrinter
        '
        Me.ReceiptPrinter.Location = New System.Drawing.Point(130, 24)
        Me.ReceiptPrinter.Name = "ReceiptPrinter"
        Me.ReceiptPrinter.Size = New System.Drawing.Size(120, 22)
        Me.ReceiptPrinter.TabIndex = 14
        Me.ReceiptPrinter.Tag = "Print"
        Me.ReceiptPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.ReceiptPrinter.FormattingEnabled = True
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(270, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Baud"
        Me.Label6.AutoSize = True
        '
        'ReceiptBaud
        '
        Me.ReceiptBaud.Location = New System.Drawing.Point(320, 24)
        Me.ReceiptBaud.Name = "ReceiptBaud"
        Me.ReceiptBaud.Size = New System.Drawing.Size(110, 22)
        Me.ReceiptBaud.TabIndex = 16
        Me.ReceiptBaud.Tag = "Print"
        Me.ReceiptBaud.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.ReceiptBaud.FormattingEnabled = True
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(15, 55)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Other invoices"
        Me.Label7.AutoSize = True
        '
        'InvoiceReceiptPrinter
        '
        Me.InvoiceReceiptPrinter.Location = New System.Drawing.Point(130, 52)
        Me.InvoiceReceiptPrinter.Name = "InvoiceReceiptPrinter"
        Me.InvoiceReceiptPrinter.Size = New System.Drawing.Size(300, 22)
        Me.InvoiceReceiptPrinter.TabIndex = 18
        Me.InvoiceReceiptPrinter.Tag = "Print"
        Me.InvoiceReceiptPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.InvoiceReceiptPrinter.FormattingEnabled = True
        '
        'ReceiptCash
        '
        Me.ReceiptCash.Location = New System.Drawing.Point(450, 26)
        Me.ReceiptCash.Name = "ReceiptCash"
        Me.ReceiptCash.TabIndex = 19
        Me.ReceiptCash.Tag = "Print"
        Me.ReceiptCash.Text = "Cash sales"
        Me.ReceiptCash.AutoSize = True
        Me.ReceiptCash.UseVisualStyleBackColor = True
        '
        'ReceiptPayRec
        '
        Me.ReceiptPayRec.Location = New System.Drawing.Point(450, 54)
        Me.ReceiptPayRec.Name = "ReceiptPayRec"
        Me.ReceiptPayRec.TabIndex = 20
        Me.ReceiptPayRec.Tag = "Print"
        Me.ReceiptPayRec.Text = "Payment receipts"
        Me.ReceiptPayRec.AutoSize = True
        Me.ReceiptPayRec.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(15, 27)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Invoice"
        Me.Label8.AutoSize = True
        '
        'InvoiceFormat
        '
        Me.InvoiceFormat.Location = New System.Drawing.Point(130, 24)
        Me.InvoiceFormat.Name = "InvoiceFormat"
        Me.InvoiceFormat.Size = New System.Drawing.Size(100, 22)
        Me.InvoiceFormat.TabIndex = 22
        Me.InvoiceFormat.Tag = "Print"
        Me.InvoiceFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.InvoiceFormat.FormattingEnabled = True
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(15, 55)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Job card"
        Me.Label9.AutoSize = True
        '
        'JobCardFormat
        '
        Me.JobCardFormat.Location = New System.Drawing.Point(130, 52)
        Me.JobCardFormat.Name = "JobCardFormat"
        Me.JobCardFormat.Size = New System.Drawing.Size(100, 22)
        Me.JobCardFormat.TabIndex = 24
        Me.JobCardFormat.Tag = "Print"
        Me.JobCardFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JobCardFormat.FormattingEnabled = True
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(15, 83)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 25
        Me.Label10.Text = "Booking sheet"
        Me.Label10.AutoSize = True
        '
        'BookingSheetFormat
        '
        Me.BookingSheetFormat.Location = New System.Drawing.Point(130, 80)
        Me.BookingSheetFormat.Name = "BookingSheetFormat"
        Me.BookingSheetFormat.Size = New System.Drawing.Size(100, 22)
        Me.BookingSheetFormat.TabIndex = 26
        Me.BookingSheetFormat.Tag = "Print"
        Me.BookingSheetFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BookingSheetFormat.FormattingEnabled = True
        '
        'UsingLetterhead
        '
        Me.UsingLetterhead.Location = New System.Drawing.Point(260, 26)
        Me.UsingLetterhead.Name = "UsingLetterhead"
        Me.UsingLetterhead.TabIndex = 27
        Me.UsingLetterhead.Tag = "Print"
        Me.UsingLetterhead.Text = "Using letterhead"
        Me.UsingLetterhead.AutoSize = True
        Me.UsingLetterhead.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(260, 55)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "Header space (cm)"
        Me.Label11.AutoSize = True
        '
        'HeaderSpace
        '
        Me.HeaderSpace.Location = New System.Drawing.Point(385, 52)
        Me.HeaderSpace.Name = "HeaderSpace"
        Me.HeaderSpace.Size = New System.Drawing.Size(50, 22)
        Me.HeaderSpace.TabIndex = 29
        Me.HeaderSpace.Tag = "Print"
        '
        'AlwaysShowHeader
        '
        Me.AlwaysShowHeader.Location = New System.Drawing.Point(260, 82)
        Me.AlwaysShowHeader.Name = "AlwaysShowHeader"
        Me.AlwaysShowHeader.TabIndex = 30
        Me.AlwaysShowHeader.Tag = "Print"
        Me.AlwaysShowHeader.Text = "Always show header"
        Me.AlwaysShowHeader.AutoSize = True
        Me.AlwaysShowHeader.UseVisualStyleBackColor = True
        '
        'HidePageNumber
        '
        Me.HidePageNumber.Location = New System.Drawing.Point(260, 108)
        Me.HidePageNumber.Name = "HidePageNumber"
        Me.HidePageNumber.TabIndex = 31
        Me.HidePageNumber.Tag = "Print"
        Me.HidePageNumber.Text = "Hide page number"
        Me.HidePageNumber.AutoSize = True
        Me.HidePageNumber.UseVisualStyleBackColor = True
        '
        'PrintLogos
        '
        Me.PrintLogos.Location = New System.Drawing.Point(460, 26)
        Me.PrintLogos.Name = "PrintLogos"
        Me.PrintLogos.TabIndex = 32
        Me.PrintLogos.Tag = "Print"
        Me.PrintLogos.Text = "Print logo"
        Me.PrintLogos.AutoSize = True
        Me.PrintLogos.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(460, 55)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 33
        Me.Label12.Text = "Logo"
        Me.Label12.AutoSize = True
        '
        'Logo
        '
        Me.Logo.Location = New System.Drawing.Point(505, 52)
        Me.Logo.Name = "Logo"
        Me.Logo.Size = New System.Drawing.Size(120, 22)
        Me.Logo.TabIndex = 34
        Me.Logo.Tag = "Print"
        '
        'LogoBut
        '
        Me.LogoBut.Location = New System.Drawing.Point(627, 51)
        Me.LogoBut.Name = "LogoBut"
        Me.LogoBut.Size = New System.Drawing.Size(34, 24)
        Me.LogoBut.TabIndex = 35
        Me.LogoBut.Text = "..."
        Me.LogoBut.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(460, 83)
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 36
        Me.Label13.Text = "Bar colour"
        Me.Label13.AutoSize = True
        '
        'BarColourBut
        '
        Me.BarColourBut.Location = New System.Drawing.Point(545, 79)
        Me.BarColourBut.Name = "BarColourBut"
        Me.BarColourBut.Size = New System.Drawing.Size(80, 24)
        Me.BarColourBut.TabIndex = 37
        Me.BarColourBut.Text = "Choose..."
        Me.BarColourBut.UseVisualStyleBackColor = True
        '
        'BarColour
        '
        Me.BarColour.Location = New System.Drawing.Point(545, 108)
        Me.BarColour.Name = "BarColour"
        Me.BarColour.Size = New System.Drawing.Size(80, 22)
        Me.BarColour.TabIndex = 38
        Me.BarColour.Tag = "Print"
        Me.BarColour.Visible = False
        '
        'MergeServices
        '
        Me.MergeServices.Location = New System.Drawing.Point(15, 22)
        Me.MergeServices.Name = "MergeServices"
        Me.MergeServices.TabIndex = 39
        Me.MergeServices.Tag = "Print"
        Me.MergeServices.Text = "Merge services"
        Me.MergeServices.AutoSize = True
        Me.MergeServices.UseVisualStyleBackColor = True
        '
        'DuplicateInvoices
        '
        Me.DuplicateInvoices.Location = New System.Drawing.Point(200, 22)
        Me.DuplicateInvoices.Name = "DuplicateInvoices"
        Me.DuplicateInvoices.TabIndex = 40
        Me.DuplicateInvoices.Tag = "Print"
        Me.DuplicateInvoices.Text = "Duplicate invoices"
        Me.DuplicateInvoices.AutoSize = True
        Me.DuplicateInvoices.UseVisualStyleBackColor = True
        '
        'JobCardExcludeClient
        '
        Me.JobCardExcludeClient.Location = New System.Drawing.Point(400, 22)
        Me.JobCardExcludeClient.Name = "JobCardExcludeClient"
        Me.JobCardExcludeClient.TabIndex = 41
        Me.JobCardExcludeClient.Tag = "Print"
        Me.JobCardExcludeClient.Text = "No client details on job cards"
        Me.JobCardExcludeClient.AutoSize = True
        Me.JobCardExcludeClient.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(15, 50)
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 42
        Me.Label14.Text = "Columns"
        Me.Label14.AutoSize = True
        '
        'Col_Qty
        '
        Me.Col_Qty.Location = New System.Drawing.Point(100, 49)
        Me.Col_Qty.Name = "Col_Qty"
        Me.Col_Qty.TabIndex = 43
        Me.Col_Qty.Tag = "Print"
        Me.Col_Qty.Text = "Qty"
        Me.Col_Qty.AutoSize = True
        Me.Col_Qty.UseVisualStyleBackColor = True
        '
        'Col_Desc
        '
        Me.Col_Desc.Location = New System.Drawing.Point(215, 49)
        Me.Col_Desc.Name = "Col_Desc"
        Me.Col_Desc.TabIndex = 44
        Me.Col_Desc.Tag = "Print"
        Me.Col_Desc.Text = "Description"
        Me.Col_Desc.AutoSize = True
        Me.Col_Desc.UseVisualStyleBackColor = True
        '
        'Col_PartNo
        '
        Me.Col_PartNo.Location = New System.Drawing.Point(330, 49)
        Me.Col_PartNo.Name = "Col_PartNo"
        Me.Col_PartNo.TabIndex = 45
        Me.Col_PartNo.Tag = "Print"
        Me.Col_PartNo.Text = "Part no."
        Me.Col_PartNo.AutoSize = True
        Me.Col_PartNo.UseVisualStyleBackColor = True
        '
        'Col_RRP
        '
        Me.Col_RRP.Location = New System.Drawing.Point(445, 49)
        Me.Col_RRP.Name = "Col_RRP"
        Me.Col_RRP.TabIndex = 46
        Me.Col_RRP.Tag = "Print"
        Me.Col_RRP.Text = "RRP"
        Me.Col_RRP.AutoSize = True
        Me.Col_RRP.UseVisualStyleBackColor = True
        '
        'Col_UnitPrice
        '
        Me.Col_UnitPrice.Location = New System.Drawing.Point(560, 49)
        Me.Col_UnitPrice.Name = "Col_UnitPrice"
        Me.Col_UnitPrice.TabIndex = 47
        Me.Col_UnitPrice.Tag = "Print"
        Me.Col_UnitPrice.Text = "Unit price"
        Me.Col_UnitPrice.AutoSize = True
        Me.Col_UnitPrice.UseVisualStyleBackColor = True
        '
        'Col_TotalEx
        '
        Me.Col_TotalEx.Location = New System.Drawing.Point(100, 75)
        Me.Col_TotalEx.Name = "Col_TotalEx"
        Me.Col_TotalEx.TabIndex = 48
        Me.Col_TotalEx.Tag = "Print"
        Me.Col_TotalEx.Text = "Total ex."
        Me.Col_TotalEx.AutoSize = True
        Me.Col_TotalEx.UseVisualStyleBackColor = True
        '
        'Col_Tax
        '
        Me.Col_Tax.Location = New System.Drawing.Point(215, 75)
        Me.Col_Tax.Name = "Col_Tax"
        Me.Col_Tax.TabIndex = 49
        Me.Col_Tax.Tag = "Print"
        Me.Col_Tax.Text = "Tax"
        Me.Col_Tax.AutoSize = True
        Me.Col_Tax.UseVisualStyleBackColor = True
        '
        'Col_TaxCode
        '
        Me.Col_TaxCode.Location = New System.Drawing.Point(330, 75)
        Me.Col_TaxCode.Name = "Col_TaxCode"
        Me.Col_TaxCode.TabIndex = 50
        Me.Col_TaxCode.Tag = "Print"
        Me.Col_TaxCode.Text = "Tax code"
        Me.Col_TaxCode.AutoSize = True
        Me.Col_TaxCode.UseVisualStyleBackColor = True
        '
        'Col_TotalInc
        '
        Me.Col_TotalInc.Location = New System.Drawing.Point(445, 75)
        Me.Col_TotalInc.Name = "Col_TotalInc"
        Me.Col_TotalInc.TabIndex = 51
        Me.Col_TotalInc.Tag = "Print"
        Me.Col_TotalInc.Text = "Total inc."
        Me.Col_TotalInc.AutoSize = True
        Me.Col_TotalInc.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Location = New System.Drawing.Point(610, 490)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 63)
        Me.OKBut.TabIndex = 52
        Me.OKBut.Text = "OK"
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.TabStop = False
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Location = New System.Drawing.Point(12, 490)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 63)
        Me.CancelBut.TabIndex = 53
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBut.TabStop = False
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'PrinterSettingsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 565)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PrinterSettingsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Printer settings"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ReportPrinter As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents InvoicePrinter As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents JobCardPrinter As ComboBox
    Friend WithEvents PromptForPrinter As CheckBox
    Friend WithEvents PromptForCopies As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents ReceiptPrinter As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents ReceiptBaud As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents InvoiceReceiptPrinter As ComboBox
    Friend WithEvents ReceiptCash As CheckBox
    Friend WithEvents ReceiptPayRec As CheckBox
    Friend WithEvents Label8 As Label
    Friend WithEvents InvoiceFormat As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents JobCardFormat As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents BookingSheetFormat As ComboBox
    Friend WithEvents UsingLetterhead As CheckBox
    Friend WithEvents Label11 As Label
    Friend WithEvents HeaderSpace As TextBox
    Friend WithEvents AlwaysShowHeader As CheckBox
    Friend WithEvents HidePageNumber As CheckBox
    Friend WithEvents PrintLogos As CheckBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Logo As TextBox
    Friend WithEvents LogoBut As Button
    Friend WithEvents Label13 As Label
    Friend WithEvents BarColourBut As Button
    Friend WithEvents BarColour As TextBox
    Friend WithEvents MergeServices As CheckBox
    Friend WithEvents DuplicateInvoices As CheckBox
    Friend WithEvents JobCardExcludeClient As CheckBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Col_Qty As CheckBox
    Friend WithEvents Col_Desc As CheckBox
    Friend WithEvents Col_PartNo As CheckBox
    Friend WithEvents Col_RRP As CheckBox
    Friend WithEvents Col_UnitPrice As CheckBox
    Friend WithEvents Col_TotalEx As CheckBox
    Friend WithEvents Col_Tax As CheckBox
    Friend WithEvents Col_TaxCode As CheckBox
    Friend WithEvents Col_TotalInc As CheckBox
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
End Class
