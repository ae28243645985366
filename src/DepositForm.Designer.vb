<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DepositForm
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FullAccount = New System.Windows.Forms.TextBox()
        Me.ChooseAccountBut = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DepositDate = New System.Windows.Forms.TextBox()
        Me.ChangeDateBut = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DepositMemo = New System.Windows.Forms.TextBox()
        Me.PayGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.SelectAllBut = New System.Windows.Forms.Button()
        Me.ClearBut = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Adjustment = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DepositAmount = New System.Windows.Forms.TextBox()
        Me.PrintBut = New System.Windows.Forms.Button()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.DepositID = New System.Windows.Forms.TextBox()
        Me.AccountID = New System.Windows.Forms.TextBox()
        Me.FromAccountID = New System.Windows.Forms.TextBox()
        CType(Me.PayGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Deposit to"
        '
        'FullAccount
        '
        Me.FullAccount.Location = New System.Drawing.Point(100, 14)
        Me.FullAccount.MaxLength = 100
        Me.FullAccount.Name = "FullAccount"
        Me.FullAccount.ReadOnly = True
        Me.FullAccount.Size = New System.Drawing.Size(330, 22)
        Me.FullAccount.TabIndex = 1
        Me.FullAccount.TabStop = False
        Me.FullAccount.Tag = "Account_TextField"
        '
        'ChooseAccountBut
        '
        Me.ChooseAccountBut.Location = New System.Drawing.Point(434, 13)
        Me.ChooseAccountBut.Name = "ChooseAccountBut"
        Me.ChooseAccountBut.Size = New System.Drawing.Size(26, 24)
        Me.ChooseAccountBut.TabIndex = 2
        Me.ChooseAccountBut.Text = "..."
        Me.ChooseAccountBut.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(500, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 14)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Date"
        '
        'DepositDate
        '
        Me.DepositDate.Location = New System.Drawing.Point(560, 14)
        Me.DepositDate.MaxLength = 100
        Me.DepositDate.Name = "DepositDate"
        Me.DepositDate.Size = New System.Drawing.Size(80, 22)
        Me.DepositDate.TabIndex = 4
        Me.DepositDate.Tag = "DateField"
        '
        'ChangeDateBut
        '
        Me.ChangeDateBut.Location = New System.Drawing.Point(644, 13)
        Me.ChangeDateBut.Name = "ChangeDateBut"
        Me.ChangeDateBut.Size = New System.Drawing.Size(26, 24)
        Me.ChangeDateBut.TabIndex = 5
        Me.ChangeDateBut.Text = "..."
        Me.ChangeDateBut.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 14)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Memo"
        '
        'DepositMemo
        '
        Me.DepositMemo.Location = New System.Drawing.Point(100, 44)
        Me.DepositMemo.MaxLength = 255
        Me.DepositMemo.Name = "DepositMemo"
        Me.DepositMemo.Size = New System.Drawing.Size(570, 22)
        Me.DepositMemo.TabIndex = 7
        Me.DepositMemo.Tag = "TextField"
        '
        'PayGrid
        '
        Me.PayGrid.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PayGrid.DefaultAutoGroupRow.Height = 19
        Me.PayGrid.DefaultCol.AllowMoving = False
        Me.PayGrid.DefaultRow.Height = 19
        Me.PayGrid.DefaultRow.NormalCellHeight = 19
        Me.PayGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.PayGrid.Header.Height = 18
        Me.PayGrid.Location = New System.Drawing.Point(14, 78)
        Me.PayGrid.Name = "PayGrid"
        Me.PayGrid.ReadOnly = False
        Me.PayGrid.RowMode = False
        Me.PayGrid.SingleClickEdit = True
        Me.PayGrid.Size = New System.Drawing.Size(756, 360)
        Me.PayGrid.TabIndex = 8
        '
        'SelectAllBut
        '
        Me.SelectAllBut.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.SelectAllBut.Location = New System.Drawing.Point(14, 446)
        Me.SelectAllBut.Name = "SelectAllBut"
        Me.SelectAllBut.Size = New System.Drawing.Size(90, 28)
        Me.SelectAllBut.TabIndex = 9
        Me.SelectAllBut.Text = "Select all"
        Me.SelectAllBut.UseVisualStyleBackColor = True
        '
        'ClearBut
        '
        Me.ClearBut.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.ClearBut.Location = New System.Drawing.Point(110, 446)
        Me.ClearBut.Name = "ClearBut"
        Me.ClearBut.Size = New System.Drawing.Size(90, 28)
        Me.ClearBut.TabIndex = 10
        Me.ClearBut.Text = "Clear"
        Me.ClearBut.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(500, 451)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 14)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Adjustment"
        '
        'Adjustment
        '
        Me.Adjustment.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Adjustment.Location = New System.Drawing.Point(630, 448)
        Me.Adjustment.MaxLength = 100
        Me.Adjustment.Name = "Adjustment"
        Me.Adjustment.Size = New System.Drawing.Size(140, 22)
        Me.Adjustment.TabIndex = 12
        Me.Adjustment.Tag = "MoneyField"
        '
        'Label5
        '
        Me.Label5.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(500, 481)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 14)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Deposit total"
        '
        'DepositAmount
        '
        Me.DepositAmount.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DepositAmount.Location = New System.Drawing.Point(630, 478)
        Me.DepositAmount.MaxLength = 100
        Me.DepositAmount.Name = "DepositAmount"
        Me.DepositAmount.ReadOnly = True
        Me.DepositAmount.Size = New System.Drawing.Size(140, 22)
        Me.DepositAmount.TabIndex = 14
        Me.DepositAmount.TabStop = False
        Me.DepositAmount.Tag = "MoneyField"
        '
        'PrintBut
        '
        Me.PrintBut.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.PrintBut.Location = New System.Drawing.Point(14, 510)
        Me.PrintBut.Name = "PrintBut"
        Me.PrintBut.Size = New System.Drawing.Size(78, 40)
        Me.PrintBut.TabIndex = 15
        Me.PrintBut.Text = "Print"
        Me.PrintBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.OKBut.Location = New System.Drawing.Point(610, 510)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 40)
        Me.OKBut.TabIndex = 16
        Me.OKBut.Text = "OK"
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.CancelBut.Location = New System.Drawing.Point(692, 510)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 40)
        Me.CancelBut.TabIndex = 17
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'DepositID
        '
        Me.DepositID.Location = New System.Drawing.Point(220, 520)
        Me.DepositID.MaxLength = 100
        Me.DepositID.Name = "DepositID"
        Me.DepositID.Size = New System.Drawing.Size(40, 22)
        Me.DepositID.TabIndex = 18
        Me.DepositID.Tag = "AutoField"
        Me.DepositID.Visible = False
        '
        'AccountID
        '
        Me.AccountID.Location = New System.Drawing.Point(264, 520)
        Me.AccountID.MaxLength = 100
        Me.AccountID.Name = "AccountID"
        Me.AccountID.Size = New System.Drawing.Size(40, 22)
        Me.AccountID.TabIndex = 19
        Me.AccountID.Tag = "NumberField"
        Me.AccountID.Visible = False
        '
        'FromAccountID
        '
        Me.FromAccountID.Location = New System.Drawing.Point(308, 520)
        Me.FromAccountID.MaxLength = 100
        Me.FromAccountID.Name = "FromAccountID"
        Me.FromAccountID.Size = New System.Drawing.Size(40, 22)
        Me.FromAccountID.TabIndex = 20
        Me.FromAccountID.Tag = "NumberField"
        Me.FromAccountID.Visible = False
        '
        'DepositForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 560)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.FullAccount)
        Me.Controls.Add(Me.ChooseAccountBut)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DepositDate)
        Me.Controls.Add(Me.ChangeDateBut)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DepositMemo)
        Me.Controls.Add(Me.PayGrid)
        Me.Controls.Add(Me.SelectAllBut)
        Me.Controls.Add(Me.ClearBut)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Adjustment)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.DepositAmount)
        Me.Controls.Add(Me.PrintBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.DepositID)
        Me.Controls.Add(Me.AccountID)
        Me.Controls.Add(Me.FromAccountID)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DepositForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Make deposit"
        CType(Me.PayGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents FullAccount As TextBox
    Friend WithEvents ChooseAccountBut As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents DepositDate As TextBox
    Friend WithEvents ChangeDateBut As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents DepositMemo As TextBox
    Friend WithEvents PayGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents SelectAllBut As Button
    Friend WithEvents ClearBut As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents Adjustment As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents DepositAmount As TextBox
    Friend WithEvents PrintBut As Button
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents DepositID As TextBox
    Friend WithEvents AccountID As TextBox
    Friend WithEvents FromAccountID As TextBox
End Class
