<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BankingForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BankingForm))
        Me.TransferBut = New System.Windows.Forms.Button()
        Me.ReconcileBut = New System.Windows.Forms.Button()
        Me.EditBut = New System.Windows.Forms.Button()
        Me.DateFrame = New System.Windows.Forms.GroupBox()
        Me.TypeCombo = New System.Windows.Forms.ComboBox()
        Me.ChangeEndDateBut = New System.Windows.Forms.Button()
        Me.ChangeStartDateBut = New System.Windows.Forms.Button()
        Me.EndDate = New System.Windows.Forms.TextBox()
        Me.StartDate = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.DateCombo = New System.Windows.Forms.ComboBox()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.TransGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultColHdrStyle = New TenTec.Windows.iGridLib.iGColHdrStyle()
        Me.AccountBox = New System.Windows.Forms.GroupBox()
        Me.Balance = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DBCR = New System.Windows.Forms.TextBox()
        Me.AccountID = New System.Windows.Forms.TextBox()
        Me.ChooseAccountBut = New System.Windows.Forms.Button()
        Me.Account = New System.Windows.Forms.TextBox()
        Me.IGrid1DefaultCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        Me.IGrid1RowTextColCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        Me.DateFrame.SuspendLayout()
        CType(Me.TransGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AccountBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'TransferBut
        '
        Me.TransferBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TransferBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.TransferBut.Image = CType(resources.GetObject("TransferBut.Image"), System.Drawing.Image)
        Me.TransferBut.Location = New System.Drawing.Point(734, 719)
        Me.TransferBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TransferBut.Name = "TransferBut"
        Me.TransferBut.Size = New System.Drawing.Size(78, 67)
        Me.TransferBut.TabIndex = 99
        Me.TransferBut.Text = "Transfer"
        Me.TransferBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.TransferBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.TransferBut.UseVisualStyleBackColor = True
        '
        'ReconcileBut
        '
        Me.ReconcileBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ReconcileBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ReconcileBut.Image = CType(resources.GetObject("ReconcileBut.Image"), System.Drawing.Image)
        Me.ReconcileBut.Location = New System.Drawing.Point(648, 719)
        Me.ReconcileBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ReconcileBut.Name = "ReconcileBut"
        Me.ReconcileBut.Size = New System.Drawing.Size(78, 67)
        Me.ReconcileBut.TabIndex = 98
        Me.ReconcileBut.Text = "Reconcile"
        Me.ReconcileBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ReconcileBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ReconcileBut.UseVisualStyleBackColor = True
        '
        'EditBut
        '
        Me.EditBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.EditBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.EditBut.Image = CType(resources.GetObject("EditBut.Image"), System.Drawing.Image)
        Me.EditBut.Location = New System.Drawing.Point(562, 719)
        Me.EditBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EditBut.Name = "EditBut"
        Me.EditBut.Size = New System.Drawing.Size(78, 67)
        Me.EditBut.TabIndex = 97
        Me.EditBut.Text = "Edit"
        Me.EditBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.EditBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EditBut.UseVisualStyleBackColor = True
        '
        'DateFrame
        '
        Me.DateFrame.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.DateFrame.Controls.Add(Me.TypeCombo)
        Me.DateFrame.Controls.Add(Me.ChangeEndDateBut)
        Me.DateFrame.Controls.Add(Me.ChangeStartDateBut)
        Me.DateFrame.Controls.Add(Me.EndDate)
        Me.DateFrame.Controls.Add(Me.StartDate)
        Me.DateFrame.Controls.Add(Me.Label38)
        Me.DateFrame.Controls.Add(Me.Label37)
        Me.DateFrame.Controls.Add(Me.DateCombo)
        Me.DateFrame.Location = New System.Drawing.Point(611, 12)
        Me.DateFrame.Name = "DateFrame"
        Me.DateFrame.Size = New System.Drawing.Size(593, 56)
        Me.DateFrame.TabIndex = 96
        Me.DateFrame.TabStop = False
        Me.DateFrame.Text = "Transactions to show"
        '
        'TypeCombo
        '
        Me.TypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo.FormattingEnabled = True
        Me.TypeCombo.Items.AddRange(New Object() {"Credits & Debits", "Credits only", "Debits only"})
        Me.TypeCombo.Location = New System.Drawing.Point(433, 21)
        Me.TypeCombo.Name = "TypeCombo"
        Me.TypeCombo.Size = New System.Drawing.Size(150, 22)
        Me.TypeCombo.TabIndex = 48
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
        Me.OKBut.Location = New System.Drawing.Point(1284, 719)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 95
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'TransGrid
        '
        Me.TransGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TransGrid.DefaultAutoGroupRow.Height = 19
        Me.TransGrid.DefaultCol.AllowGrouping = False
        Me.TransGrid.DefaultCol.AllowMoving = False
        Me.TransGrid.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.TransGrid.DefaultRow.Height = 19
        Me.TransGrid.DefaultRow.NormalCellHeight = 19
        Me.TransGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.TransGrid.Header.Height = 18
        Me.TransGrid.Location = New System.Drawing.Point(13, 77)
        Me.TransGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TransGrid.Name = "TransGrid"
        Me.TransGrid.ReadOnly = True
        Me.TransGrid.RowMode = True
        Me.TransGrid.Size = New System.Drawing.Size(1349, 630)
        Me.TransGrid.TabIndex = 94
        '
        'IGrid1DefaultColHdrStyle
        '
        Me.IGrid1DefaultColHdrStyle.BackColor = System.Drawing.SystemColors.Control
        Me.IGrid1DefaultColHdrStyle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'AccountBox
        '
        Me.AccountBox.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.AccountBox.Controls.Add(Me.Balance)
        Me.AccountBox.Controls.Add(Me.Label1)
        Me.AccountBox.Controls.Add(Me.DBCR)
        Me.AccountBox.Controls.Add(Me.AccountID)
        Me.AccountBox.Controls.Add(Me.ChooseAccountBut)
        Me.AccountBox.Controls.Add(Me.Account)
        Me.AccountBox.Location = New System.Drawing.Point(171, 12)
        Me.AccountBox.Name = "AccountBox"
        Me.AccountBox.Size = New System.Drawing.Size(434, 56)
        Me.AccountBox.TabIndex = 100
        Me.AccountBox.TabStop = False
        Me.AccountBox.Text = "Account"
        '
        'Balance
        '
        Me.Balance.Location = New System.Drawing.Point(348, 20)
        Me.Balance.Margin = New System.Windows.Forms.Padding(5)
        Me.Balance.MaxLength = 100
        Me.Balance.Name = "Balance"
        Me.Balance.ReadOnly = True
        Me.Balance.Size = New System.Drawing.Size(74, 22)
        Me.Balance.TabIndex = 46
        Me.Balance.Tag = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(298, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 14)
        Me.Label1.TabIndex = 45
        Me.Label1.Text = "Balance"
        '
        'DBCR
        '
        Me.DBCR.Location = New System.Drawing.Point(186, 0)
        Me.DBCR.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DBCR.MaxLength = 100
        Me.DBCR.Name = "DBCR"
        Me.DBCR.Size = New System.Drawing.Size(62, 22)
        Me.DBCR.TabIndex = 37
        Me.DBCR.Tag = ""
        Me.DBCR.Visible = False
        '
        'AccountID
        '
        Me.AccountID.Location = New System.Drawing.Point(116, 0)
        Me.AccountID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AccountID.MaxLength = 100
        Me.AccountID.Name = "AccountID"
        Me.AccountID.Size = New System.Drawing.Size(62, 22)
        Me.AccountID.TabIndex = 36
        Me.AccountID.Tag = ""
        Me.AccountID.Visible = False
        '
        'ChooseAccountBut
        '
        Me.ChooseAccountBut.Location = New System.Drawing.Point(252, 19)
        Me.ChooseAccountBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChooseAccountBut.Name = "ChooseAccountBut"
        Me.ChooseAccountBut.Size = New System.Drawing.Size(34, 24)
        Me.ChooseAccountBut.TabIndex = 35
        Me.ChooseAccountBut.Text = "..."
        Me.ChooseAccountBut.UseVisualStyleBackColor = True
        '
        'Account
        '
        Me.Account.Location = New System.Drawing.Point(11, 20)
        Me.Account.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Account.MaxLength = 50
        Me.Account.Name = "Account"
        Me.Account.ReadOnly = True
        Me.Account.Size = New System.Drawing.Size(241, 22)
        Me.Account.TabIndex = 34
        Me.Account.Tag = ""
        '
        'BankingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1375, 798)
        Me.Controls.Add(Me.AccountBox)
        Me.Controls.Add(Me.TransferBut)
        Me.Controls.Add(Me.ReconcileBut)
        Me.Controls.Add(Me.EditBut)
        Me.Controls.Add(Me.DateFrame)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.TransGrid)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BankingForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Banking"
        Me.DateFrame.ResumeLayout(False)
        Me.DateFrame.PerformLayout()
        CType(Me.TransGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AccountBox.ResumeLayout(False)
        Me.AccountBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TransferBut As Button
    Friend WithEvents ReconcileBut As Button
    Friend WithEvents EditBut As Button
    Friend WithEvents DateFrame As GroupBox
    Friend WithEvents TypeCombo As ComboBox
    Friend WithEvents ChangeEndDateBut As Button
    Friend WithEvents ChangeStartDateBut As Button
    Friend WithEvents EndDate As TextBox
    Friend WithEvents StartDate As TextBox
    Friend WithEvents Label38 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents DateCombo As ComboBox
    Friend WithEvents OKBut As Button
    Friend WithEvents TransGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents AccountBox As GroupBox
    Friend WithEvents Balance As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents DBCR As TextBox
    Friend WithEvents AccountID As TextBox
    Friend WithEvents ChooseAccountBut As Button
    Friend WithEvents Account As TextBox
    Friend WithEvents IGrid1DefaultColHdrStyle As TenTec.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1DefaultCellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1RowTextColCellStyle As TenTec.Windows.iGridLib.iGCellStyle
End Class
