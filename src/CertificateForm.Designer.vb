<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CertificateForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CertificateForm))
        Me.TheTab = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Memo = New System.Windows.Forms.TextBox()
        Me.DiagBut = New System.Windows.Forms.Button()
        Me.CheckBut = New System.Windows.Forms.Button()
        Me.WorkBut = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Complaints = New System.Windows.Forms.TextBox()
        Me.DeleteBut = New System.Windows.Forms.Button()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CertificateNumber = New System.Windows.Forms.TextBox()
        Me.ChooseEmployeeBut = New System.Windows.Forms.Button()
        Me.EmployeeName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Test1Date = New System.Windows.Forms.TextBox()
        Me.Test1DateBut = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Test2Date = New System.Windows.Forms.TextBox()
        Me.Test2DateBut = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.RVE = New System.Windows.Forms.ComboBox()
        Me.Test1Status = New System.Windows.Forms.ComboBox()
        Me.Test2Status = New System.Windows.Forms.ComboBox()
        Me.TheTab.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TheTab
        '
        Me.TheTab.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TheTab.Controls.Add(Me.TabPage1)
        Me.TheTab.Controls.Add(Me.TabPage2)
        Me.TheTab.ItemSize = New System.Drawing.Size(200, 19)
        Me.TheTab.Location = New System.Drawing.Point(13, 215)
        Me.TheTab.Name = "TheTab"
        Me.TheTab.SelectedIndex = 0
        Me.TheTab.Size = New System.Drawing.Size(407, 264)
        Me.TheTab.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TheTab.TabIndex = 222
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Memo)
        Me.TabPage1.Controls.Add(Me.DiagBut)
        Me.TabPage1.Controls.Add(Me.CheckBut)
        Me.TabPage1.Controls.Add(Me.WorkBut)
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(399, 237)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Notes"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Memo
        '
        Me.Memo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Memo.Location = New System.Drawing.Point(3, 3)
        Me.Memo.Multiline = True
        Me.Memo.Name = "Memo"
        Me.Memo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Memo.Size = New System.Drawing.Size(393, 231)
        Me.Memo.TabIndex = 27
        Me.Memo.Tag = ""
        '
        'DiagBut
        '
        Me.DiagBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DiagBut.Image = CType(resources.GetObject("DiagBut.Image"), System.Drawing.Image)
        Me.DiagBut.Location = New System.Drawing.Point(450, 520)
        Me.DiagBut.Name = "DiagBut"
        Me.DiagBut.Size = New System.Drawing.Size(100, 30)
        Me.DiagBut.TabIndex = 26
        Me.DiagBut.Text = "Diagnostic"
        Me.DiagBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.DiagBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.DiagBut.UseVisualStyleBackColor = True
        '
        'CheckBut
        '
        Me.CheckBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CheckBut.Image = CType(resources.GetObject("CheckBut.Image"), System.Drawing.Image)
        Me.CheckBut.Location = New System.Drawing.Point(227, 520)
        Me.CheckBut.Name = "CheckBut"
        Me.CheckBut.Size = New System.Drawing.Size(100, 30)
        Me.CheckBut.TabIndex = 25
        Me.CheckBut.Text = "Check"
        Me.CheckBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CheckBut.UseVisualStyleBackColor = True
        '
        'WorkBut
        '
        Me.WorkBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.WorkBut.Image = CType(resources.GetObject("WorkBut.Image"), System.Drawing.Image)
        Me.WorkBut.Location = New System.Drawing.Point(6, 520)
        Me.WorkBut.Name = "WorkBut"
        Me.WorkBut.Size = New System.Drawing.Size(100, 30)
        Me.WorkBut.TabIndex = 24
        Me.WorkBut.Text = "Add"
        Me.WorkBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.WorkBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.WorkBut.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Complaints)
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(399, 237)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Complaints"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Complaints
        '
        Me.Complaints.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Complaints.Location = New System.Drawing.Point(3, 3)
        Me.Complaints.Multiline = True
        Me.Complaints.Name = "Complaints"
        Me.Complaints.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Complaints.Size = New System.Drawing.Size(393, 231)
        Me.Complaints.TabIndex = 28
        Me.Complaints.Tag = ""
        '
        'DeleteBut
        '
        Me.DeleteBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.DeleteBut.Image = CType(resources.GetObject("DeleteBut.Image"), System.Drawing.Image)
        Me.DeleteBut.Location = New System.Drawing.Point(177, 497)
        Me.DeleteBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DeleteBut.Name = "DeleteBut"
        Me.DeleteBut.Size = New System.Drawing.Size(78, 67)
        Me.DeleteBut.TabIndex = 221
        Me.DeleteBut.Text = "Delete"
        Me.DeleteBut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.DeleteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.DeleteBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(341, 497)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 220
        Me.OKBut.TabStop = False
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        Me.CancelBut.Location = New System.Drawing.Point(13, 497)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 219
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(32, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 14)
        Me.Label1.TabIndex = 223
        Me.Label1.Text = "Certificate number"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CertificateNumber
        '
        Me.CertificateNumber.Location = New System.Drawing.Point(148, 26)
        Me.CertificateNumber.Name = "CertificateNumber"
        Me.CertificateNumber.Size = New System.Drawing.Size(224, 22)
        Me.CertificateNumber.TabIndex = 224
        '
        'ChooseEmployeeBut
        '
        Me.ChooseEmployeeBut.Location = New System.Drawing.Point(372, 56)
        Me.ChooseEmployeeBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChooseEmployeeBut.Name = "ChooseEmployeeBut"
        Me.ChooseEmployeeBut.Size = New System.Drawing.Size(38, 24)
        Me.ChooseEmployeeBut.TabIndex = 226
        Me.ChooseEmployeeBut.Text = "..."
        Me.ChooseEmployeeBut.UseVisualStyleBackColor = True
        '
        'EmployeeName
        '
        Me.EmployeeName.Location = New System.Drawing.Point(148, 57)
        Me.EmployeeName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EmployeeName.MaxLength = 50
        Me.EmployeeName.Name = "EmployeeName"
        Me.EmployeeName.ReadOnly = True
        Me.EmployeeName.Size = New System.Drawing.Size(224, 22)
        Me.EmployeeName.TabIndex = 225
        Me.EmployeeName.Tag = "Client_TextField"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(75, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 14)
        Me.Label2.TabIndex = 227
        Me.Label2.Text = "Technician"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(106, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 14)
        Me.Label3.TabIndex = 230
        Me.Label3.Text = "From"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Test1Date
        '
        Me.Test1Date.Location = New System.Drawing.Point(148, 88)
        Me.Test1Date.Margin = New System.Windows.Forms.Padding(5)
        Me.Test1Date.MaxLength = 100
        Me.Test1Date.Name = "Test1Date"
        Me.Test1Date.Size = New System.Drawing.Size(80, 22)
        Me.Test1Date.TabIndex = 228
        Me.Test1Date.Tag = "DateField"
        '
        'Test1DateBut
        '
        Me.Test1DateBut.Location = New System.Drawing.Point(228, 87)
        Me.Test1DateBut.Name = "Test1DateBut"
        Me.Test1DateBut.Size = New System.Drawing.Size(16, 24)
        Me.Test1DateBut.TabIndex = 229
        Me.Test1DateBut.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(106, 123)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 14)
        Me.Label4.TabIndex = 233
        Me.Label4.Text = "From"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Test2Date
        '
        Me.Test2Date.Location = New System.Drawing.Point(148, 120)
        Me.Test2Date.Margin = New System.Windows.Forms.Padding(5)
        Me.Test2Date.MaxLength = 100
        Me.Test2Date.Name = "Test2Date"
        Me.Test2Date.Size = New System.Drawing.Size(80, 22)
        Me.Test2Date.TabIndex = 231
        Me.Test2Date.Tag = "DateField"
        '
        'Test2DateBut
        '
        Me.Test2DateBut.Location = New System.Drawing.Point(228, 119)
        Me.Test2DateBut.Name = "Test2DateBut"
        Me.Test2DateBut.Size = New System.Drawing.Size(16, 24)
        Me.Test2DateBut.TabIndex = 232
        Me.Test2DateBut.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(94, 157)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 14)
        Me.Label5.TabIndex = 234
        Me.Label5.Text = "Vehicle"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RVE
        '
        Me.RVE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RVE.FormattingEnabled = True
        Me.RVE.Items.AddRange(New Object() {"", "Registration", "VIN number", "Engine number"})
        Me.RVE.Location = New System.Drawing.Point(148, 154)
        Me.RVE.Name = "RVE"
        Me.RVE.Size = New System.Drawing.Size(164, 22)
        Me.RVE.TabIndex = 235
        '
        'Test1Status
        '
        Me.Test1Status.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Test1Status.FormattingEnabled = True
        Me.Test1Status.Items.AddRange(New Object() {"", "Cancelled", "Failed", "Passed", "Withdrawn", "In progress", "Write error", "Completed", "Expired", "Not applicable"})
        Me.Test1Status.Location = New System.Drawing.Point(255, 88)
        Me.Test1Status.Name = "Test1Status"
        Me.Test1Status.Size = New System.Drawing.Size(117, 22)
        Me.Test1Status.TabIndex = 236
        '
        'Test2Status
        '
        Me.Test2Status.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Test2Status.FormattingEnabled = True
        Me.Test2Status.Items.AddRange(New Object() {"", "Cancelled", "Failed", "Passed", "Withdrawn", "In progress", "Write error", "Completed", "Expired", "Not applicable"})
        Me.Test2Status.Location = New System.Drawing.Point(255, 120)
        Me.Test2Status.Name = "Test2Status"
        Me.Test2Status.Size = New System.Drawing.Size(117, 22)
        Me.Test2Status.TabIndex = 237
        '
        'CertificateForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(432, 576)
        Me.Controls.Add(Me.Test2Status)
        Me.Controls.Add(Me.Test1Status)
        Me.Controls.Add(Me.RVE)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Test2Date)
        Me.Controls.Add(Me.Test2DateBut)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Test1Date)
        Me.Controls.Add(Me.Test1DateBut)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ChooseEmployeeBut)
        Me.Controls.Add(Me.EmployeeName)
        Me.Controls.Add(Me.CertificateNumber)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TheTab)
        Me.Controls.Add(Me.DeleteBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CertificateForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Certificate"
        Me.TheTab.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TheTab As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents Memo As TextBox
    Friend WithEvents DiagBut As Button
    Friend WithEvents CheckBut As Button
    Friend WithEvents WorkBut As Button
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents DeleteBut As Button
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents Complaints As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents CertificateNumber As TextBox
    Friend WithEvents ChooseEmployeeBut As Button
    Friend WithEvents EmployeeName As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Test1Date As TextBox
    Friend WithEvents Test1DateBut As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents Test2Date As TextBox
    Friend WithEvents Test2DateBut As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents RVE As ComboBox
    Friend WithEvents Test1Status As ComboBox
    Friend WithEvents Test2Status As ComboBox
End Class
