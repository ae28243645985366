<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PayrollAutoForm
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PaymentDate = New System.Windows.Forms.TextBox()
        Me.PaymentDateBut = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FullAccount = New System.Windows.Forms.TextBox()
        Me.AccountBut = New System.Windows.Forms.Button()
        Me.AccountID = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Media = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Record = New System.Windows.Forms.TextBox()
        Me.PrintCheck = New System.Windows.Forms.CheckBox()
        Me.EmailCheck = New System.Windows.Forms.CheckBox()
        Me.EmpGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        CType(Me.EmpGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Payment date"
        '
        'PaymentDate
        '
        Me.PaymentDate.Location = New System.Drawing.Point(120, 12)
        Me.PaymentDate.Name = "PaymentDate"
        Me.PaymentDate.Size = New System.Drawing.Size(80, 22)
        Me.PaymentDate.TabIndex = 1
        '
        'PaymentDateBut
        '
        Me.PaymentDateBut.Location = New System.Drawing.Point(200, 11)
        Me.PaymentDateBut.Name = "PaymentDateBut"
        Me.PaymentDateBut.Size = New System.Drawing.Size(16, 24)
        Me.PaymentDateBut.TabIndex = 2
        Me.PaymentDateBut.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Account"
        '
        'FullAccount
        '
        Me.FullAccount.Location = New System.Drawing.Point(120, 40)
        Me.FullAccount.Name = "FullAccount"
        Me.FullAccount.ReadOnly = True
        Me.FullAccount.Size = New System.Drawing.Size(250, 22)
        Me.FullAccount.TabIndex = 4
        '
        'AccountBut
        '
        Me.AccountBut.Location = New System.Drawing.Point(370, 39)
        Me.AccountBut.Name = "AccountBut"
        Me.AccountBut.Size = New System.Drawing.Size(38, 24)
        Me.AccountBut.TabIndex = 5
        Me.AccountBut.Text = "..."
        Me.AccountBut.UseVisualStyleBackColor = True
        '
        'AccountID
        '
        Me.AccountID.Location = New System.Drawing.Point(420, -6)
        Me.AccountID.Name = "AccountID"
        Me.AccountID.Size = New System.Drawing.Size(60, 22)
        Me.AccountID.TabIndex = 16
        Me.AccountID.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Media"
        '
        'Media
        '
        Me.Media.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Media.FormattingEnabled = True
        Me.Media.Location = New System.Drawing.Point(120, 68)
        Me.Media.Name = "Media"
        Me.Media.Size = New System.Drawing.Size(150, 22)
        Me.Media.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Reference"
        '
        'Record
        '
        Me.Record.Location = New System.Drawing.Point(120, 96)
        Me.Record.MaxLength = 100
        Me.Record.Name = "Record"
        Me.Record.Size = New System.Drawing.Size(150, 22)
        Me.Record.TabIndex = 9
        '
        'PrintCheck
        '
        Me.PrintCheck.AutoSize = True
        Me.PrintCheck.Location = New System.Drawing.Point(440, 14)
        Me.PrintCheck.Name = "PrintCheck"
        Me.PrintCheck.TabIndex = 10
        Me.PrintCheck.Text = "Print pay advices"
        Me.PrintCheck.UseVisualStyleBackColor = True
        '
        'EmailCheck
        '
        Me.EmailCheck.AutoSize = True
        Me.EmailCheck.Location = New System.Drawing.Point(440, 42)
        Me.EmailCheck.Name = "EmailCheck"
        Me.EmailCheck.TabIndex = 11
        Me.EmailCheck.Text = "Email payslips"
        Me.EmailCheck.UseVisualStyleBackColor = True
        '
        'EmpGrid
        '
        Me.EmpGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EmpGrid.DefaultAutoGroupRow.Height = 19
        Me.EmpGrid.DefaultCol.AllowGrouping = False
        Me.EmpGrid.DefaultCol.AllowMoving = False
        Me.EmpGrid.DefaultRow.Height = 19
        Me.EmpGrid.DefaultRow.NormalCellHeight = 19
        Me.EmpGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.EmpGrid.Header.Height = 18
        Me.EmpGrid.Location = New System.Drawing.Point(13, 130)
        Me.EmpGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EmpGrid.Name = "EmpGrid"
        Me.EmpGrid.RowMode = True
        Me.EmpGrid.SingleClickEdit = True
        Me.EmpGrid.Size = New System.Drawing.Size(614, 300)
        Me.EmpGrid.TabIndex = 12
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Location = New System.Drawing.Point(549, 440)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 63)
        Me.OKBut.TabIndex = 13
        Me.OKBut.TabStop = False
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBut.Location = New System.Drawing.Point(13, 440)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 63)
        Me.CancelBut.TabIndex = 14
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'PayrollAutoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 515)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PaymentDate)
        Me.Controls.Add(Me.PaymentDateBut)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.FullAccount)
        Me.Controls.Add(Me.AccountBut)
        Me.Controls.Add(Me.AccountID)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Media)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Record)
        Me.Controls.Add(Me.PrintCheck)
        Me.Controls.Add(Me.EmailCheck)
        Me.Controls.Add(Me.EmpGrid)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PayrollAutoForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Automatic payroll"
        CType(Me.EmpGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PaymentDate As System.Windows.Forms.TextBox
    Friend WithEvents PaymentDateBut As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents FullAccount As System.Windows.Forms.TextBox
    Friend WithEvents AccountBut As System.Windows.Forms.Button
    Friend WithEvents AccountID As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Media As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Record As System.Windows.Forms.TextBox
    Friend WithEvents PrintCheck As System.Windows.Forms.CheckBox
    Friend WithEvents EmailCheck As System.Windows.Forms.CheckBox
    Friend WithEvents EmpGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents OKBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
End Class
