<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JournalEntryForm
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
        Me.EntryDate = New System.Windows.Forms.TextBox()
        Me.ChangeDateBut = New System.Windows.Forms.Button()
        Me.RepeatCheck = New System.Windows.Forms.CheckBox()
        Me.RepeatCombo = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RepeatDate = New System.Windows.Forms.TextBox()
        Me.ChangeRepeatDateBut = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.EntryMemo = New System.Windows.Forms.TextBox()
        Me.EntryGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.DeleteLineBut = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DebitTotal = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CreditTotal = New System.Windows.Forms.Label()
        Me.BalanceLabel = New System.Windows.Forms.Label()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.EntryID = New System.Windows.Forms.TextBox()
        Me.Repeat = New System.Windows.Forms.TextBox()
        CType(Me.EntryGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Date"
        '
        'EntryDate
        '
        Me.EntryDate.Location = New System.Drawing.Point(90, 14)
        Me.EntryDate.MaxLength = 100
        Me.EntryDate.Name = "EntryDate"
        Me.EntryDate.Size = New System.Drawing.Size(80, 22)
        Me.EntryDate.TabIndex = 1
        Me.EntryDate.Tag = "DateField"
        '
        'ChangeDateBut
        '
        Me.ChangeDateBut.Location = New System.Drawing.Point(174, 13)
        Me.ChangeDateBut.Name = "ChangeDateBut"
        Me.ChangeDateBut.Size = New System.Drawing.Size(26, 24)
        Me.ChangeDateBut.TabIndex = 2
        Me.ChangeDateBut.Text = "..."
        Me.ChangeDateBut.UseVisualStyleBackColor = True
        '
        'RepeatCheck
        '
        Me.RepeatCheck.AutoSize = True
        Me.RepeatCheck.Location = New System.Drawing.Point(300, 16)
        Me.RepeatCheck.Name = "RepeatCheck"
        Me.RepeatCheck.Size = New System.Drawing.Size(65, 18)
        Me.RepeatCheck.TabIndex = 3
        Me.RepeatCheck.Text = "Repeat"
        Me.RepeatCheck.UseVisualStyleBackColor = True
        '
        'RepeatCombo
        '
        Me.RepeatCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RepeatCombo.FormattingEnabled = True
        Me.RepeatCombo.Location = New System.Drawing.Point(370, 14)
        Me.RepeatCombo.Name = "RepeatCombo"
        Me.RepeatCombo.Size = New System.Drawing.Size(130, 22)
        Me.RepeatCombo.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(520, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 14)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Next date"
        '
        'RepeatDate
        '
        Me.RepeatDate.Location = New System.Drawing.Point(590, 14)
        Me.RepeatDate.MaxLength = 100
        Me.RepeatDate.Name = "RepeatDate"
        Me.RepeatDate.Size = New System.Drawing.Size(80, 22)
        Me.RepeatDate.TabIndex = 6
        Me.RepeatDate.Tag = "DateField"
        '
        'ChangeRepeatDateBut
        '
        Me.ChangeRepeatDateBut.Location = New System.Drawing.Point(674, 13)
        Me.ChangeRepeatDateBut.Name = "ChangeRepeatDateBut"
        Me.ChangeRepeatDateBut.Size = New System.Drawing.Size(26, 24)
        Me.ChangeRepeatDateBut.TabIndex = 7
        Me.ChangeRepeatDateBut.Text = "..."
        Me.ChangeRepeatDateBut.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 14)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Memo"
        '
        'EntryMemo
        '
        Me.EntryMemo.Location = New System.Drawing.Point(90, 44)
        Me.EntryMemo.MaxLength = 255
        Me.EntryMemo.Name = "EntryMemo"
        Me.EntryMemo.Size = New System.Drawing.Size(680, 22)
        Me.EntryMemo.TabIndex = 9
        Me.EntryMemo.Tag = "TextField"
        '
        'EntryGrid
        '
        Me.EntryGrid.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.EntryGrid.DefaultAutoGroupRow.Height = 19
        Me.EntryGrid.DefaultCol.AllowMoving = False
        Me.EntryGrid.DefaultRow.Height = 19
        Me.EntryGrid.DefaultRow.NormalCellHeight = 19
        Me.EntryGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.EntryGrid.Header.Height = 18
        Me.EntryGrid.Location = New System.Drawing.Point(14, 78)
        Me.EntryGrid.Name = "EntryGrid"
        Me.EntryGrid.ReadOnly = False
        Me.EntryGrid.RowMode = False
        Me.EntryGrid.SingleClickEdit = True
        Me.EntryGrid.Size = New System.Drawing.Size(756, 370)
        Me.EntryGrid.TabIndex = 10
        '
        'DeleteLineBut
        '
        Me.DeleteLineBut.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.DeleteLineBut.Location = New System.Drawing.Point(14, 456)
        Me.DeleteLineBut.Name = "DeleteLineBut"
        Me.DeleteLineBut.Size = New System.Drawing.Size(100, 28)
        Me.DeleteLineBut.TabIndex = 11
        Me.DeleteLineBut.Text = "Delete line"
        Me.DeleteLineBut.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(400, 461)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 14)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Total debits"
        '
        'DebitTotal
        '
        Me.DebitTotal.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DebitTotal.AutoSize = True
        Me.DebitTotal.Location = New System.Drawing.Point(490, 461)
        Me.DebitTotal.Name = "DebitTotal"
        Me.DebitTotal.Size = New System.Drawing.Size(100, 14)
        Me.DebitTotal.TabIndex = 13
        Me.DebitTotal.Text = ""
        '
        'Label5
        '
        Me.Label5.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(600, 461)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 14)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Total credits"
        '
        'CreditTotal
        '
        Me.CreditTotal.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.CreditTotal.AutoSize = True
        Me.CreditTotal.Location = New System.Drawing.Point(690, 461)
        Me.CreditTotal.Name = "CreditTotal"
        Me.CreditTotal.Size = New System.Drawing.Size(80, 14)
        Me.CreditTotal.TabIndex = 15
        Me.CreditTotal.Text = ""
        '
        'BalanceLabel
        '
        Me.BalanceLabel.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BalanceLabel.AutoSize = True
        Me.BalanceLabel.Location = New System.Drawing.Point(400, 486)
        Me.BalanceLabel.Name = "BalanceLabel"
        Me.BalanceLabel.Size = New System.Drawing.Size(370, 14)
        Me.BalanceLabel.TabIndex = 16
        Me.BalanceLabel.Text = ""
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.OKBut.Location = New System.Drawing.Point(610, 510)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 40)
        Me.OKBut.TabIndex = 17
        Me.OKBut.Text = "OK"
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.CancelBut.Location = New System.Drawing.Point(692, 510)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 40)
        Me.CancelBut.TabIndex = 18
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'EntryID
        '
        Me.EntryID.Location = New System.Drawing.Point(220, 520)
        Me.EntryID.MaxLength = 100
        Me.EntryID.Name = "EntryID"
        Me.EntryID.Size = New System.Drawing.Size(40, 22)
        Me.EntryID.TabIndex = 19
        Me.EntryID.Tag = "AutoField"
        Me.EntryID.Visible = False
        '
        'Repeat
        '
        Me.Repeat.Location = New System.Drawing.Point(264, 520)
        Me.Repeat.MaxLength = 100
        Me.Repeat.Name = "Repeat"
        Me.Repeat.Size = New System.Drawing.Size(40, 22)
        Me.Repeat.TabIndex = 20
        Me.Repeat.Tag = "NumberField"
        Me.Repeat.Visible = False
        '
        'JournalEntryForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 560)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.EntryDate)
        Me.Controls.Add(Me.ChangeDateBut)
        Me.Controls.Add(Me.RepeatCheck)
        Me.Controls.Add(Me.RepeatCombo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.RepeatDate)
        Me.Controls.Add(Me.ChangeRepeatDateBut)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.EntryMemo)
        Me.Controls.Add(Me.EntryGrid)
        Me.Controls.Add(Me.DeleteLineBut)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.DebitTotal)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.CreditTotal)
        Me.Controls.Add(Me.BalanceLabel)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.EntryID)
        Me.Controls.Add(Me.Repeat)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "JournalEntryForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Journal entry"
        CType(Me.EntryGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents EntryDate As TextBox
    Friend WithEvents ChangeDateBut As Button
    Friend WithEvents RepeatCheck As CheckBox
    Friend WithEvents RepeatCombo As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents RepeatDate As TextBox
    Friend WithEvents ChangeRepeatDateBut As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents EntryMemo As TextBox
    Friend WithEvents EntryGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents DeleteLineBut As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents DebitTotal As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents CreditTotal As Label
    Friend WithEvents BalanceLabel As Label
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents EntryID As TextBox
    Friend WithEvents Repeat As TextBox
End Class
