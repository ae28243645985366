<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FundDetailsForm
    Inherits Automation.MyBaseFormClass

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FundDetailsForm))
        Me.EmployeeID = New System.Windows.Forms.TextBox()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.Fund = New System.Windows.Forms.TextBox()
        Me.GenderLabel = New System.Windows.Forms.Label()
        Me.FundID = New System.Windows.Forms.TextBox()
        Me.MemberNo = New System.Windows.Forms.TextBox()
        Me.ABN = New System.Windows.Forms.TextBox()
        Me.USI = New System.Windows.Forms.TextBox()
        Me.BPAYBiller = New System.Windows.Forms.TextBox()
        Me.AccountName = New System.Windows.Forms.TextBox()
        Me.BSB = New System.Windows.Forms.TextBox()
        Me.AccountNumber = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.JoinedDateBut = New System.Windows.Forms.Button()
        Me.JoinedDate = New System.Windows.Forms.TextBox()
        Me.Method = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'EmployeeID
        '
        Me.EmployeeID.Location = New System.Drawing.Point(224, -8)
        Me.EmployeeID.Margin = New System.Windows.Forms.Padding(5)
        Me.EmployeeID.MaxLength = 100
        Me.EmployeeID.Name = "EmployeeID"
        Me.EmployeeID.Size = New System.Drawing.Size(75, 22)
        Me.EmployeeID.TabIndex = 27
        Me.EmployeeID.Tag = "NumberField"
        Me.EmployeeID.Text = "EmployeeID"
        Me.EmployeeID.Visible = False
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(354, 381)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 12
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
        Me.CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        Me.CancelBut.Location = New System.Drawing.Point(13, 381)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 11
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'Fund
        '
        Me.Fund.Location = New System.Drawing.Point(132, 23)
        Me.Fund.Margin = New System.Windows.Forms.Padding(5)
        Me.Fund.MaxLength = 100
        Me.Fund.Name = "Fund"
        Me.Fund.Size = New System.Drawing.Size(288, 22)
        Me.Fund.TabIndex = 0
        Me.Fund.Tag = "TextField"
        '
        'GenderLabel
        '
        Me.GenderLabel.AutoSize = True
        Me.GenderLabel.Location = New System.Drawing.Point(23, 26)
        Me.GenderLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.GenderLabel.Name = "GenderLabel"
        Me.GenderLabel.Size = New System.Drawing.Size(68, 14)
        Me.GenderLabel.TabIndex = 45
        Me.GenderLabel.Text = "Super fund"
        Me.GenderLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FundID
        '
        Me.FundID.Location = New System.Drawing.Point(139, -8)
        Me.FundID.Margin = New System.Windows.Forms.Padding(5)
        Me.FundID.MaxLength = 100
        Me.FundID.Name = "FundID"
        Me.FundID.Size = New System.Drawing.Size(75, 22)
        Me.FundID.TabIndex = 47
        Me.FundID.Tag = "AutoField"
        Me.FundID.Text = "FundID"
        Me.FundID.Visible = False
        '
        'MemberNo
        '
        Me.MemberNo.Location = New System.Drawing.Point(132, 55)
        Me.MemberNo.Margin = New System.Windows.Forms.Padding(5)
        Me.MemberNo.MaxLength = 100
        Me.MemberNo.Name = "MemberNo"
        Me.MemberNo.Size = New System.Drawing.Size(288, 22)
        Me.MemberNo.TabIndex = 1
        Me.MemberNo.Tag = "TextField"
        '
        'ABN
        '
        Me.ABN.Location = New System.Drawing.Point(132, 140)
        Me.ABN.Margin = New System.Windows.Forms.Padding(5)
        Me.ABN.MaxLength = 100
        Me.ABN.Name = "ABN"
        Me.ABN.Size = New System.Drawing.Size(288, 22)
        Me.ABN.TabIndex = 4
        Me.ABN.Tag = "TextField"
        '
        'USI
        '
        Me.USI.Location = New System.Drawing.Point(132, 172)
        Me.USI.Margin = New System.Windows.Forms.Padding(5)
        Me.USI.MaxLength = 100
        Me.USI.Name = "USI"
        Me.USI.Size = New System.Drawing.Size(288, 22)
        Me.USI.TabIndex = 5
        Me.USI.Tag = "TextField"
        '
        'BPAYBiller
        '
        Me.BPAYBiller.Location = New System.Drawing.Point(132, 204)
        Me.BPAYBiller.Margin = New System.Windows.Forms.Padding(5)
        Me.BPAYBiller.MaxLength = 100
        Me.BPAYBiller.Name = "BPAYBiller"
        Me.BPAYBiller.Size = New System.Drawing.Size(119, 22)
        Me.BPAYBiller.TabIndex = 6
        Me.BPAYBiller.Tag = "TextField"
        '
        'AccountName
        '
        Me.AccountName.Location = New System.Drawing.Point(132, 268)
        Me.AccountName.Margin = New System.Windows.Forms.Padding(5)
        Me.AccountName.MaxLength = 100
        Me.AccountName.Name = "AccountName"
        Me.AccountName.Size = New System.Drawing.Size(288, 22)
        Me.AccountName.TabIndex = 8
        Me.AccountName.Tag = "TextField"
        '
        'BSB
        '
        Me.BSB.Location = New System.Drawing.Point(132, 300)
        Me.BSB.Margin = New System.Windows.Forms.Padding(5)
        Me.BSB.MaxLength = 100
        Me.BSB.Name = "BSB"
        Me.BSB.Size = New System.Drawing.Size(288, 22)
        Me.BSB.TabIndex = 9
        Me.BSB.Tag = "TextField"
        '
        'AccountNumber
        '
        Me.AccountNumber.Location = New System.Drawing.Point(132, 332)
        Me.AccountNumber.Margin = New System.Windows.Forms.Padding(5)
        Me.AccountNumber.MaxLength = 100
        Me.AccountNumber.Name = "AccountNumber"
        Me.AccountNumber.Size = New System.Drawing.Size(288, 22)
        Me.AccountNumber.TabIndex = 10
        Me.AccountNumber.Tag = "TextField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 58)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 14)
        Me.Label1.TabIndex = 57
        Me.Label1.Text = "Member No."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 90)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 14)
        Me.Label2.TabIndex = 58
        Me.Label2.Text = "Date joined"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(23, 143)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 14)
        Me.Label3.TabIndex = 59
        Me.Label3.Text = "ABN"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(23, 175)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 14)
        Me.Label4.TabIndex = 60
        Me.Label4.Text = "USI"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(23, 207)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 14)
        Me.Label5.TabIndex = 61
        Me.Label5.Text = "BPAY biller code"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(23, 239)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(102, 14)
        Me.Label6.TabIndex = 62
        Me.Label6.Text = "Payment method"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(23, 271)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 14)
        Me.Label7.TabIndex = 63
        Me.Label7.Text = "Account name"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(23, 303)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 14)
        Me.Label8.TabIndex = 64
        Me.Label8.Text = "BSN number"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(23, 335)
        Me.Label9.Margin = New System.Windows.Forms.Padding(5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(99, 14)
        Me.Label9.TabIndex = 65
        Me.Label9.Text = "Account number"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'JoinedDateBut
        '
        Me.JoinedDateBut.Location = New System.Drawing.Point(214, 86)
        Me.JoinedDateBut.Name = "JoinedDateBut"
        Me.JoinedDateBut.Size = New System.Drawing.Size(16, 24)
        Me.JoinedDateBut.TabIndex = 3
        Me.JoinedDateBut.UseVisualStyleBackColor = True
        '
        'JoinedDate
        '
        Me.JoinedDate.Location = New System.Drawing.Point(132, 87)
        Me.JoinedDate.Margin = New System.Windows.Forms.Padding(5)
        Me.JoinedDate.MaxLength = 100
        Me.JoinedDate.Name = "JoinedDate"
        Me.JoinedDate.Size = New System.Drawing.Size(82, 22)
        Me.JoinedDate.TabIndex = 2
        Me.JoinedDate.Tag = "DateField"
        '
        'Method
        '
        Me.Method.FormattingEnabled = True
        Me.Method.Items.AddRange(New Object() {"", "DirectDebit", "DirectCredit", "BPAY"})
        Me.Method.Location = New System.Drawing.Point(132, 236)
        Me.Method.Name = "Method"
        Me.Method.Size = New System.Drawing.Size(119, 22)
        Me.Method.TabIndex = 7
        Me.Method.Tag = "TextField"
        '
        'FundDetailsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(445, 460)
        Me.Controls.Add(Me.Method)
        Me.Controls.Add(Me.JoinedDateBut)
        Me.Controls.Add(Me.JoinedDate)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.AccountNumber)
        Me.Controls.Add(Me.BSB)
        Me.Controls.Add(Me.AccountName)
        Me.Controls.Add(Me.BPAYBiller)
        Me.Controls.Add(Me.USI)
        Me.Controls.Add(Me.ABN)
        Me.Controls.Add(Me.MemberNo)
        Me.Controls.Add(Me.FundID)
        Me.Controls.Add(Me.Fund)
        Me.Controls.Add(Me.GenderLabel)
        Me.Controls.Add(Me.EmployeeID)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FundDetailsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fund"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents EmployeeID As TextBox
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents Fund As TextBox
    Friend WithEvents GenderLabel As Label
    Friend WithEvents FundID As TextBox
    Friend WithEvents MemberNo As TextBox
    Friend WithEvents ABN As TextBox
    Friend WithEvents USI As TextBox
    Friend WithEvents BPAYBiller As TextBox
    Friend WithEvents AccountName As TextBox
    Friend WithEvents BSB As TextBox
    Friend WithEvents AccountNumber As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents JoinedDateBut As Button
    Friend WithEvents JoinedDate As TextBox
    Friend WithEvents Method As ComboBox
End Class
