<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DriverDetailsForm
    Inherits MyBaseFormClass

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DriverDetailsForm))
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.ClientCompany = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DriverName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LicenseNumber = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ClientID = New System.Windows.Forms.TextBox()
        Me.DriverID = New System.Windows.Forms.TextBox()
        Me.BirthDateBut = New System.Windows.Forms.Button()
        Me.BirthDate = New System.Windows.Forms.TextBox()
        Me.ExpiryDateBut = New System.Windows.Forms.Button()
        Me.ExpiryDate = New System.Windows.Forms.TextBox()
        Me.LicenseState = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'OKBut
        '
        Me.OKBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(243, 217)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 7
        Me.OKBut.TabStop = False
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        Me.CancelBut.Location = New System.Drawing.Point(13, 217)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 6
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'ClientCompany
        '
        Me.ClientCompany.Location = New System.Drawing.Point(113, 12)
        Me.ClientCompany.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ClientCompany.MaxLength = 50
        Me.ClientCompany.Name = "ClientCompany"
        Me.ClientCompany.ReadOnly = True
        Me.ClientCompany.Size = New System.Drawing.Size(209, 22)
        Me.ClientCompany.TabIndex = 12
        Me.ClientCompany.TabStop = False
        Me.ClientCompany.Tag = "Client_TextField"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 15)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 14)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Client/Company"
        '
        'DriverName
        '
        Me.DriverName.Location = New System.Drawing.Point(113, 45)
        Me.DriverName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DriverName.MaxLength = 50
        Me.DriverName.Name = "DriverName"
        Me.DriverName.Size = New System.Drawing.Size(209, 22)
        Me.DriverName.TabIndex = 14
        Me.DriverName.Tag = "TextField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 48)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 14)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Driver name"
        '
        'LicenseNumber
        '
        Me.LicenseNumber.Location = New System.Drawing.Point(113, 78)
        Me.LicenseNumber.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LicenseNumber.MaxLength = 50
        Me.LicenseNumber.Name = "LicenseNumber"
        Me.LicenseNumber.Size = New System.Drawing.Size(209, 22)
        Me.LicenseNumber.TabIndex = 16
        Me.LicenseNumber.Tag = "TextField"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 81)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 14)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "License number"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 114)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 14)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "State of issue"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 148)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 14)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "Birth date"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 182)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 14)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "Expiry date"
        '
        'ClientID
        '
        Me.ClientID.Location = New System.Drawing.Point(135, 245)
        Me.ClientID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ClientID.MaxLength = 100
        Me.ClientID.Name = "ClientID"
        Me.ClientID.Size = New System.Drawing.Size(62, 22)
        Me.ClientID.TabIndex = 24
        Me.ClientID.Tag = "NumberField"
        Me.ClientID.Visible = False
        '
        'DriverID
        '
        Me.DriverID.Location = New System.Drawing.Point(135, 217)
        Me.DriverID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DriverID.MaxLength = 100
        Me.DriverID.Name = "DriverID"
        Me.DriverID.Size = New System.Drawing.Size(62, 22)
        Me.DriverID.TabIndex = 23
        Me.DriverID.Tag = "AutoField"
        Me.DriverID.Visible = False
        '
        'BirthDateBut
        '
        Me.BirthDateBut.Location = New System.Drawing.Point(181, 144)
        Me.BirthDateBut.Name = "BirthDateBut"
        Me.BirthDateBut.Size = New System.Drawing.Size(16, 24)
        Me.BirthDateBut.TabIndex = 41
        Me.BirthDateBut.UseVisualStyleBackColor = True
        '
        'BirthDate
        '
        Me.BirthDate.Location = New System.Drawing.Point(113, 145)
        Me.BirthDate.Margin = New System.Windows.Forms.Padding(5)
        Me.BirthDate.MaxLength = 100
        Me.BirthDate.Name = "BirthDate"
        Me.BirthDate.Size = New System.Drawing.Size(68, 22)
        Me.BirthDate.TabIndex = 40
        Me.BirthDate.Tag = "DateField"
        '
        'ExpiryDateBut
        '
        Me.ExpiryDateBut.Location = New System.Drawing.Point(181, 178)
        Me.ExpiryDateBut.Name = "ExpiryDateBut"
        Me.ExpiryDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ExpiryDateBut.TabIndex = 43
        Me.ExpiryDateBut.UseVisualStyleBackColor = True
        '
        'ExpiryDate
        '
        Me.ExpiryDate.Location = New System.Drawing.Point(113, 179)
        Me.ExpiryDate.Margin = New System.Windows.Forms.Padding(5)
        Me.ExpiryDate.MaxLength = 100
        Me.ExpiryDate.Name = "ExpiryDate"
        Me.ExpiryDate.Size = New System.Drawing.Size(68, 22)
        Me.ExpiryDate.TabIndex = 42
        Me.ExpiryDate.Tag = "DateField"
        '
        'LicenseState
        '
        Me.LicenseState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LicenseState.FormattingEnabled = True
        Me.LicenseState.Items.AddRange(New Object() {"ACT", "NSW", "NT", "QLD", "SA", "TAS", "VIC", "WA"})
        Me.LicenseState.Location = New System.Drawing.Point(113, 111)
        Me.LicenseState.Name = "LicenseState"
        Me.LicenseState.Size = New System.Drawing.Size(82, 22)
        Me.LicenseState.TabIndex = 44
        Me.LicenseState.Tag = "TextField"
        '
        'DriverDetailsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBut
        Me.ClientSize = New System.Drawing.Size(334, 296)
        Me.Controls.Add(Me.LicenseState)
        Me.Controls.Add(Me.ExpiryDateBut)
        Me.Controls.Add(Me.ExpiryDate)
        Me.Controls.Add(Me.BirthDateBut)
        Me.Controls.Add(Me.BirthDate)
        Me.Controls.Add(Me.ClientID)
        Me.Controls.Add(Me.DriverID)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LicenseNumber)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DriverName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ClientCompany)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DriverDetailsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Driver details"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OKBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents ClientCompany As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DriverName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LicenseNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ClientID As System.Windows.Forms.TextBox
    Friend WithEvents DriverID As System.Windows.Forms.TextBox
    Friend WithEvents BirthDateBut As System.Windows.Forms.Button
    Friend WithEvents BirthDate As System.Windows.Forms.TextBox
    Friend WithEvents ExpiryDateBut As System.Windows.Forms.Button
    Friend WithEvents ExpiryDate As System.Windows.Forms.TextBox
    Friend WithEvents LicenseState As System.Windows.Forms.ComboBox
End Class
