<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PayListForm
    Inherits MyBaseFormClass


    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PayListForm))
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.RestrictAmount = New System.Windows.Forms.CheckBox()
        Me.Amount = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RestrictClient = New System.Windows.Forms.CheckBox()
        Me.ClientID = New System.Windows.Forms.TextBox()
        Me.SelectClientBut = New System.Windows.Forms.Button()
        Me.Client = New System.Windows.Forms.TextBox()
        Me.PrintBut = New System.Windows.Forms.Button()
        Me.DateFrame = New System.Windows.Forms.GroupBox()
        Me.Undeposited = New System.Windows.Forms.CheckBox()
        Me.Unallocated = New System.Windows.Forms.CheckBox()
        Me.ChangeEndDateBut = New System.Windows.Forms.Button()
        Me.ChangeStartDateBut = New System.Windows.Forms.Button()
        Me.EndDate = New System.Windows.Forms.TextBox()
        Me.StartDate = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.DateCombo = New System.Windows.Forms.ComboBox()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.PayGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.DeleteBut = New System.Windows.Forms.Button()
        Me.NewBut = New System.Windows.Forms.Button()
        Me.EditBut = New System.Windows.Forms.Button()
        Me.DepositBut = New System.Windows.Forms.Button()
        Me.TransferBut = New System.Windows.Forms.Button()
        Me.IgColHdrStyleDesign1 = New TenTec.Windows.iGridLib.iGColHdrStyleDesign()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.DateFrame.SuspendLayout()
        CType(Me.PayGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GroupBox7.Controls.Add(Me.RestrictAmount)
        Me.GroupBox7.Controls.Add(Me.Amount)
        Me.GroupBox7.Location = New System.Drawing.Point(690, 593)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(114, 80)
        Me.GroupBox7.TabIndex = 114
        Me.GroupBox7.TabStop = False
        '
        'RestrictAmount
        '
        Me.RestrictAmount.AutoSize = True
        Me.RestrictAmount.Location = New System.Drawing.Point(15, 19)
        Me.RestrictAmount.Name = "RestrictAmount"
        Me.RestrictAmount.Size = New System.Drawing.Size(70, 18)
        Me.RestrictAmount.TabIndex = 37
        Me.RestrictAmount.Text = "Amount"
        Me.RestrictAmount.UseVisualStyleBackColor = True
        '
        'Amount
        '
        Me.Amount.Location = New System.Drawing.Point(15, 43)
        Me.Amount.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Amount.MaxLength = 50
        Me.Amount.Name = "Amount"
        Me.Amount.Size = New System.Drawing.Size(83, 22)
        Me.Amount.TabIndex = 34
        Me.Amount.Tag = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GroupBox1.Controls.Add(Me.RestrictClient)
        Me.GroupBox1.Controls.Add(Me.ClientID)
        Me.GroupBox1.Controls.Add(Me.SelectClientBut)
        Me.GroupBox1.Controls.Add(Me.Client)
        Me.GroupBox1.Location = New System.Drawing.Point(381, 593)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(303, 80)
        Me.GroupBox1.TabIndex = 108
        Me.GroupBox1.TabStop = False
        '
        'RestrictClient
        '
        Me.RestrictClient.AutoSize = True
        Me.RestrictClient.Location = New System.Drawing.Point(15, 19)
        Me.RestrictClient.Name = "RestrictClient"
        Me.RestrictClient.Size = New System.Drawing.Size(56, 18)
        Me.RestrictClient.TabIndex = 37
        Me.RestrictClient.Text = "Client"
        Me.RestrictClient.UseVisualStyleBackColor = True
        '
        'ClientID
        '
        Me.ClientID.Location = New System.Drawing.Point(158, 19)
        Me.ClientID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ClientID.MaxLength = 100
        Me.ClientID.Name = "ClientID"
        Me.ClientID.Size = New System.Drawing.Size(62, 22)
        Me.ClientID.TabIndex = 36
        Me.ClientID.Tag = ""
        Me.ClientID.Visible = False
        '
        'SelectClientBut
        '
        Me.SelectClientBut.Location = New System.Drawing.Point(256, 42)
        Me.SelectClientBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectClientBut.Name = "SelectClientBut"
        Me.SelectClientBut.Size = New System.Drawing.Size(34, 24)
        Me.SelectClientBut.TabIndex = 35
        Me.SelectClientBut.Text = "..."
        Me.SelectClientBut.UseVisualStyleBackColor = True
        '
        'Client
        '
        Me.Client.Location = New System.Drawing.Point(15, 43)
        Me.Client.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Client.MaxLength = 50
        Me.Client.Name = "Client"
        Me.Client.ReadOnly = True
        Me.Client.Size = New System.Drawing.Size(241, 22)
        Me.Client.TabIndex = 34
        Me.Client.Tag = ""
        '
        'PrintBut
        '
        Me.PrintBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PrintBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.PrintBut.Image = CType(resources.GetObject("PrintBut.Image"), System.Drawing.Image)
        Me.PrintBut.Location = New System.Drawing.Point(769, 682)
        Me.PrintBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PrintBut.Name = "PrintBut"
        Me.PrintBut.Size = New System.Drawing.Size(78, 67)
        Me.PrintBut.TabIndex = 106
        Me.PrintBut.Text = "Print"
        Me.PrintBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PrintBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PrintBut.UseVisualStyleBackColor = True
        '
        'DateFrame
        '
        Me.DateFrame.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.DateFrame.Controls.Add(Me.Undeposited)
        Me.DateFrame.Controls.Add(Me.Unallocated)
        Me.DateFrame.Controls.Add(Me.ChangeEndDateBut)
        Me.DateFrame.Controls.Add(Me.ChangeStartDateBut)
        Me.DateFrame.Controls.Add(Me.EndDate)
        Me.DateFrame.Controls.Add(Me.StartDate)
        Me.DateFrame.Controls.Add(Me.Label38)
        Me.DateFrame.Controls.Add(Me.Label37)
        Me.DateFrame.Controls.Add(Me.DateCombo)
        Me.DateFrame.Location = New System.Drawing.Point(264, 12)
        Me.DateFrame.Name = "DateFrame"
        Me.DateFrame.Size = New System.Drawing.Size(657, 56)
        Me.DateFrame.TabIndex = 102
        Me.DateFrame.TabStop = False
        Me.DateFrame.Text = "Transactions to show"
        '
        'Undeposited
        '
        Me.Undeposited.AutoSize = True
        Me.Undeposited.Location = New System.Drawing.Point(546, 23)
        Me.Undeposited.Name = "Undeposited"
        Me.Undeposited.Size = New System.Drawing.Size(95, 18)
        Me.Undeposited.TabIndex = 49
        Me.Undeposited.Text = "Undeposited"
        Me.Undeposited.UseVisualStyleBackColor = True
        '
        'Unallocated
        '
        Me.Unallocated.AutoSize = True
        Me.Unallocated.Location = New System.Drawing.Point(439, 23)
        Me.Unallocated.Name = "Unallocated"
        Me.Unallocated.Size = New System.Drawing.Size(89, 18)
        Me.Unallocated.TabIndex = 48
        Me.Unallocated.Text = "Unallocated"
        Me.Unallocated.UseVisualStyleBackColor = True
        '
        'ChangeEndDateBut
        '
        Me.ChangeEndDateBut.Location = New System.Drawing.Point(402, 20)
        Me.ChangeEndDateBut.Name = "ChangeEndDateBut"
        Me.ChangeEndDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChangeEndDateBut.TabIndex = 47
        Me.ChangeEndDateBut.UseVisualStyleBackColor = True
        '
        'ChangeStartDateBut
        '
        Me.ChangeStartDateBut.Location = New System.Drawing.Point(285, 20)
        Me.ChangeStartDateBut.Name = "ChangeStartDateBut"
        Me.ChangeStartDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChangeStartDateBut.TabIndex = 46
        Me.ChangeStartDateBut.UseVisualStyleBackColor = True
        '
        'EndDate
        '
        Me.EndDate.Location = New System.Drawing.Point(334, 21)
        Me.EndDate.Margin = New System.Windows.Forms.Padding(5)
        Me.EndDate.MaxLength = 100
        Me.EndDate.Name = "EndDate"
        Me.EndDate.Size = New System.Drawing.Size(68, 22)
        Me.EndDate.TabIndex = 45
        Me.EndDate.Tag = ""
        '
        'StartDate
        '
        Me.StartDate.Location = New System.Drawing.Point(217, 21)
        Me.StartDate.Margin = New System.Windows.Forms.Padding(5)
        Me.StartDate.MaxLength = 100
        Me.StartDate.Name = "StartDate"
        Me.StartDate.Size = New System.Drawing.Size(68, 22)
        Me.StartDate.TabIndex = 44
        Me.StartDate.Tag = ""
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(309, 24)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(22, 14)
        Me.Label38.TabIndex = 43
        Me.Label38.Text = "To"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(178, 24)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(34, 14)
        Me.Label37.TabIndex = 42
        Me.Label37.Text = "From"
        '
        'DateCombo
        '
        Me.DateCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DateCombo.FormattingEnabled = True
        Me.DateCombo.Location = New System.Drawing.Point(10, 21)
        Me.DateCombo.Name = "DateCombo"
        Me.DateCombo.Size = New System.Drawing.Size(150, 22)
        Me.DateCombo.TabIndex = 41
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(1093, 682)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 101
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'PayGrid
        '
        Me.PayGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PayGrid.DefaultAutoGroupRow.Height = 19
        Me.PayGrid.DefaultCol.AllowGrouping = False
        Me.PayGrid.DefaultCol.AllowMoving = False
        Me.PayGrid.DefaultCol.ColHdrStyle = Me.IgColHdrStyleDesign1
        Me.PayGrid.DefaultRow.Height = 19
        Me.PayGrid.DefaultRow.NormalCellHeight = 19
        Me.PayGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.PayGrid.Footer.Visible = True
        Me.PayGrid.Header.Height = 18
        Me.PayGrid.Location = New System.Drawing.Point(13, 77)
        Me.PayGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PayGrid.Name = "PayGrid"
        Me.PayGrid.ReadOnly = True
        Me.PayGrid.RowMode = True
        Me.PayGrid.Size = New System.Drawing.Size(1158, 513)
        Me.PayGrid.TabIndex = 100
        '
        'DeleteBut
        '
        Me.DeleteBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.DeleteBut.Image = CType(resources.GetObject("DeleteBut.Image"), System.Drawing.Image)
        Me.DeleteBut.Location = New System.Drawing.Point(509, 682)
        Me.DeleteBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DeleteBut.Name = "DeleteBut"
        Me.DeleteBut.Size = New System.Drawing.Size(78, 67)
        Me.DeleteBut.TabIndex = 117
        Me.DeleteBut.TabStop = False
        Me.DeleteBut.Text = "Delete"
        Me.DeleteBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.DeleteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.DeleteBut.UseMnemonic = False
        Me.DeleteBut.UseVisualStyleBackColor = True
        '
        'NewBut
        '
        Me.NewBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.NewBut.Image = CType(resources.GetObject("NewBut.Image"), System.Drawing.Image)
        Me.NewBut.Location = New System.Drawing.Point(423, 682)
        Me.NewBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NewBut.Name = "NewBut"
        Me.NewBut.Size = New System.Drawing.Size(78, 67)
        Me.NewBut.TabIndex = 116
        Me.NewBut.TabStop = False
        Me.NewBut.Text = "New"
        Me.NewBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.NewBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NewBut.UseMnemonic = False
        Me.NewBut.UseVisualStyleBackColor = True
        '
        'EditBut
        '
        Me.EditBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.EditBut.Image = CType(resources.GetObject("EditBut.Image"), System.Drawing.Image)
        Me.EditBut.Location = New System.Drawing.Point(337, 682)
        Me.EditBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EditBut.Name = "EditBut"
        Me.EditBut.Size = New System.Drawing.Size(78, 67)
        Me.EditBut.TabIndex = 115
        Me.EditBut.TabStop = False
        Me.EditBut.Text = "Edit"
        Me.EditBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.EditBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EditBut.UseMnemonic = False
        Me.EditBut.UseVisualStyleBackColor = True
        '
        'DepositBut
        '
        Me.DepositBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.DepositBut.Image = CType(resources.GetObject("DepositBut.Image"), System.Drawing.Image)
        Me.DepositBut.Location = New System.Drawing.Point(597, 682)
        Me.DepositBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DepositBut.Name = "DepositBut"
        Me.DepositBut.Size = New System.Drawing.Size(78, 67)
        Me.DepositBut.TabIndex = 118
        Me.DepositBut.TabStop = False
        Me.DepositBut.Text = "Deposit"
        Me.DepositBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.DepositBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.DepositBut.UseMnemonic = False
        Me.DepositBut.UseVisualStyleBackColor = True
        '
        'TransferBut
        '
        Me.TransferBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TransferBut.Image = CType(resources.GetObject("TransferBut.Image"), System.Drawing.Image)
        Me.TransferBut.Location = New System.Drawing.Point(683, 682)
        Me.TransferBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TransferBut.Name = "TransferBut"
        Me.TransferBut.Size = New System.Drawing.Size(78, 67)
        Me.TransferBut.TabIndex = 119
        Me.TransferBut.TabStop = False
        Me.TransferBut.Text = "Transfer"
        Me.TransferBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.TransferBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.TransferBut.UseMnemonic = False
        Me.TransferBut.UseVisualStyleBackColor = True
        '
        'IgColHdrStyleDesign1
        '
        Me.IgColHdrStyleDesign1.BackColor = System.Drawing.SystemColors.Control
        Me.IgColHdrStyleDesign1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'PayListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1184, 761)
        Me.Controls.Add(Me.TransferBut)
        Me.Controls.Add(Me.DepositBut)
        Me.Controls.Add(Me.DeleteBut)
        Me.Controls.Add(Me.NewBut)
        Me.Controls.Add(Me.EditBut)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PrintBut)
        Me.Controls.Add(Me.DateFrame)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.PayGrid)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PayListForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Receipts"
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.DateFrame.ResumeLayout(False)
        Me.DateFrame.PerformLayout()
        CType(Me.PayGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents RestrictAmount As CheckBox
    Friend WithEvents Amount As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents RestrictClient As CheckBox
    Friend WithEvents ClientID As TextBox
    Friend WithEvents SelectClientBut As Button
    Friend WithEvents Client As TextBox
    Friend WithEvents PrintBut As Button
    Friend WithEvents DateFrame As GroupBox
    Friend WithEvents ChangeEndDateBut As Button
    Friend WithEvents ChangeStartDateBut As Button
    Friend WithEvents EndDate As TextBox
    Friend WithEvents StartDate As TextBox
    Friend WithEvents Label38 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents DateCombo As ComboBox
    Friend WithEvents OKBut As Button
    Friend WithEvents PayGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents Unallocated As CheckBox
    Friend WithEvents DeleteBut As Button
    Friend WithEvents NewBut As Button
    Friend WithEvents EditBut As Button
    Friend WithEvents DepositBut As Button
    Friend WithEvents TransferBut As Button
    Friend WithEvents Undeposited As CheckBox
    Friend WithEvents IgColHdrStyleDesign1 As TenTec.Windows.iGridLib.iGColHdrStyleDesign
End Class
