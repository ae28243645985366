<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransferForm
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
        Me.FromAccount = New System.Windows.Forms.TextBox()
        Me.ChooseFromBut = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToAccount = New System.Windows.Forms.TextBox()
        Me.ChooseToBut = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PaymentDate = New System.Windows.Forms.TextBox()
        Me.ChangeDateBut = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PaymentAmount = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Record = New System.Windows.Forms.TextBox()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.PaymentID = New System.Windows.Forms.TextBox()
        Me.FromAccountID = New System.Windows.Forms.TextBox()
        Me.AccountID = New System.Windows.Forms.TextBox()
        Me.MediaTypeID = New System.Windows.Forms.TextBox()
        Me.DepositID = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "From account"
        '
        'FromAccount
        '
        Me.FromAccount.Location = New System.Drawing.Point(120, 14)
        Me.FromAccount.MaxLength = 100
        Me.FromAccount.Name = "FromAccount"
        Me.FromAccount.ReadOnly = True
        Me.FromAccount.Size = New System.Drawing.Size(330, 22)
        Me.FromAccount.TabIndex = 1
        Me.FromAccount.TabStop = False
        '
        'ChooseFromBut
        '
        Me.ChooseFromBut.Location = New System.Drawing.Point(454, 13)
        Me.ChooseFromBut.Name = "ChooseFromBut"
        Me.ChooseFromBut.Size = New System.Drawing.Size(26, 24)
        Me.ChooseFromBut.TabIndex = 2
        Me.ChooseFromBut.Text = "..."
        Me.ChooseFromBut.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 14)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "To account"
        '
        'ToAccount
        '
        Me.ToAccount.Location = New System.Drawing.Point(120, 44)
        Me.ToAccount.MaxLength = 100
        Me.ToAccount.Name = "ToAccount"
        Me.ToAccount.ReadOnly = True
        Me.ToAccount.Size = New System.Drawing.Size(330, 22)
        Me.ToAccount.TabIndex = 4
        Me.ToAccount.TabStop = False
        '
        'ChooseToBut
        '
        Me.ChooseToBut.Location = New System.Drawing.Point(454, 43)
        Me.ChooseToBut.Name = "ChooseToBut"
        Me.ChooseToBut.Size = New System.Drawing.Size(26, 24)
        Me.ChooseToBut.TabIndex = 5
        Me.ChooseToBut.Text = "..."
        Me.ChooseToBut.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 14)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Date"
        '
        'PaymentDate
        '
        Me.PaymentDate.Location = New System.Drawing.Point(120, 74)
        Me.PaymentDate.MaxLength = 100
        Me.PaymentDate.Name = "PaymentDate"
        Me.PaymentDate.Size = New System.Drawing.Size(80, 22)
        Me.PaymentDate.TabIndex = 7
        Me.PaymentDate.Tag = "DateField"
        '
        'ChangeDateBut
        '
        Me.ChangeDateBut.Location = New System.Drawing.Point(204, 73)
        Me.ChangeDateBut.Name = "ChangeDateBut"
        Me.ChangeDateBut.Size = New System.Drawing.Size(26, 24)
        Me.ChangeDateBut.TabIndex = 8
        Me.ChangeDateBut.Text = "..."
        Me.ChangeDateBut.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 107)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 14)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Amount"
        '
        'PaymentAmount
        '
        Me.PaymentAmount.Location = New System.Drawing.Point(120, 104)
        Me.PaymentAmount.MaxLength = 100
        Me.PaymentAmount.Name = "PaymentAmount"
        Me.PaymentAmount.Size = New System.Drawing.Size(110, 22)
        Me.PaymentAmount.TabIndex = 10
        Me.PaymentAmount.Tag = "MoneyField"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 137)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 14)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Reference"
        '
        'Record
        '
        Me.Record.Location = New System.Drawing.Point(120, 134)
        Me.Record.MaxLength = 100
        Me.Record.Name = "Record"
        Me.Record.Size = New System.Drawing.Size(330, 22)
        Me.Record.TabIndex = 12
        Me.Record.Tag = "TextField"
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.OKBut.Location = New System.Drawing.Point(322, 180)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 40)
        Me.OKBut.TabIndex = 13
        Me.OKBut.Text = "OK"
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.CancelBut.Location = New System.Drawing.Point(404, 180)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 40)
        Me.CancelBut.TabIndex = 14
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'PaymentID
        '
        Me.PaymentID.Location = New System.Drawing.Point(14, 190)
        Me.PaymentID.MaxLength = 100
        Me.PaymentID.Name = "PaymentID"
        Me.PaymentID.Size = New System.Drawing.Size(40, 22)
        Me.PaymentID.TabIndex = 15
        Me.PaymentID.Tag = "AutoField"
        Me.PaymentID.Visible = False
        '
        'FromAccountID
        '
        Me.FromAccountID.Location = New System.Drawing.Point(58, 190)
        Me.FromAccountID.MaxLength = 100
        Me.FromAccountID.Name = "FromAccountID"
        Me.FromAccountID.Size = New System.Drawing.Size(40, 22)
        Me.FromAccountID.TabIndex = 16
        Me.FromAccountID.Tag = "NumberField"
        Me.FromAccountID.Visible = False
        '
        'AccountID
        '
        Me.AccountID.Location = New System.Drawing.Point(102, 190)
        Me.AccountID.MaxLength = 100
        Me.AccountID.Name = "AccountID"
        Me.AccountID.Size = New System.Drawing.Size(40, 22)
        Me.AccountID.TabIndex = 17
        Me.AccountID.Tag = "NumberField"
        Me.AccountID.Visible = False
        '
        'MediaTypeID
        '
        Me.MediaTypeID.Location = New System.Drawing.Point(146, 190)
        Me.MediaTypeID.MaxLength = 100
        Me.MediaTypeID.Name = "MediaTypeID"
        Me.MediaTypeID.Size = New System.Drawing.Size(40, 22)
        Me.MediaTypeID.TabIndex = 18
        Me.MediaTypeID.Tag = "NumberField"
        Me.MediaTypeID.Visible = False
        '
        'DepositID
        '
        Me.DepositID.Location = New System.Drawing.Point(190, 190)
        Me.DepositID.MaxLength = 100
        Me.DepositID.Name = "DepositID"
        Me.DepositID.Size = New System.Drawing.Size(40, 22)
        Me.DepositID.TabIndex = 19
        Me.DepositID.Tag = "NumberField"
        Me.DepositID.Visible = False
        '
        'TransferForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 232)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.FromAccount)
        Me.Controls.Add(Me.ChooseFromBut)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ToAccount)
        Me.Controls.Add(Me.ChooseToBut)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PaymentDate)
        Me.Controls.Add(Me.ChangeDateBut)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PaymentAmount)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Record)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.PaymentID)
        Me.Controls.Add(Me.FromAccountID)
        Me.Controls.Add(Me.AccountID)
        Me.Controls.Add(Me.MediaTypeID)
        Me.Controls.Add(Me.DepositID)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TransferForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Transfer funds"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents FromAccount As TextBox
    Friend WithEvents ChooseFromBut As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents ToAccount As TextBox
    Friend WithEvents ChooseToBut As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents PaymentDate As TextBox
    Friend WithEvents ChangeDateBut As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents PaymentAmount As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Record As TextBox
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents PaymentID As TextBox
    Friend WithEvents FromAccountID As TextBox
    Friend WithEvents AccountID As TextBox
    Friend WithEvents MediaTypeID As TextBox
    Friend WithEvents DepositID As TextBox
End Class
