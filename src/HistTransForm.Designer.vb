<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HistTransForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HistTransForm))
        Me.SelectClientBut = New System.Windows.Forms.Button()
        Me.ClientCompany = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.ClientID = New System.Windows.Forms.TextBox()
        Me.SelectVehicleBut = New System.Windows.Forms.Button()
        Me.Registration = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.VehicleID = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'SelectClientBut
        '
        Me.SelectClientBut.Location = New System.Drawing.Point(349, 25)
        Me.SelectClientBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectClientBut.Name = "SelectClientBut"
        Me.SelectClientBut.Size = New System.Drawing.Size(34, 24)
        Me.SelectClientBut.TabIndex = 116
        Me.SelectClientBut.Text = "..."
        Me.SelectClientBut.UseVisualStyleBackColor = True
        '
        'ClientCompany
        '
        Me.ClientCompany.Location = New System.Drawing.Point(97, 26)
        Me.ClientCompany.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ClientCompany.MaxLength = 100
        Me.ClientCompany.Name = "ClientCompany"
        Me.ClientCompany.ReadOnly = True
        Me.ClientCompany.Size = New System.Drawing.Size(252, 22)
        Me.ClientCompany.TabIndex = 115
        Me.ClientCompany.Tag = "Client_TextField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 29)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 14)
        Me.Label1.TabIndex = 114
        Me.Label1.Text = "New client"
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(315, 140)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 113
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 140)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 112
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'ClientID
        '
        Me.ClientID.Location = New System.Drawing.Point(275, 47)
        Me.ClientID.Name = "ClientID"
        Me.ClientID.Size = New System.Drawing.Size(74, 22)
        Me.ClientID.TabIndex = 117
        Me.ClientID.Tag = "NumberField"
        Me.ClientID.Text = "ClientID"
        Me.ClientID.Visible = False
        '
        'SelectVehicleBut
        '
        Me.SelectVehicleBut.Location = New System.Drawing.Point(211, 74)
        Me.SelectVehicleBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectVehicleBut.Name = "SelectVehicleBut"
        Me.SelectVehicleBut.Size = New System.Drawing.Size(34, 24)
        Me.SelectVehicleBut.TabIndex = 120
        Me.SelectVehicleBut.Text = "..."
        Me.SelectVehicleBut.UseVisualStyleBackColor = True
        '
        'Registration
        '
        Me.Registration.Location = New System.Drawing.Point(97, 75)
        Me.Registration.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Registration.MaxLength = 100
        Me.Registration.Name = "Registration"
        Me.Registration.ReadOnly = True
        Me.Registration.Size = New System.Drawing.Size(114, 22)
        Me.Registration.TabIndex = 119
        Me.Registration.Tag = "Vehicle_TextField"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 78)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 14)
        Me.Label2.TabIndex = 118
        Me.Label2.Text = "New vehicle"
        '
        'VehicleID
        '
        Me.VehicleID.Location = New System.Drawing.Point(275, 75)
        Me.VehicleID.Name = "VehicleID"
        Me.VehicleID.Size = New System.Drawing.Size(74, 22)
        Me.VehicleID.TabIndex = 121
        Me.VehicleID.Tag = "NumberField"
        Me.VehicleID.Text = "VehicleID"
        Me.VehicleID.Visible = False
        '
        'HistTransForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(406, 219)
        Me.Controls.Add(Me.VehicleID)
        Me.Controls.Add(Me.SelectVehicleBut)
        Me.Controls.Add(Me.Registration)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ClientID)
        Me.Controls.Add(Me.SelectClientBut)
        Me.Controls.Add(Me.ClientCompany)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "HistTransForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Transfer vehicle history"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SelectClientBut As Button
    Friend WithEvents ClientCompany As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents ClientID As TextBox
    Friend WithEvents SelectVehicleBut As Button
    Friend WithEvents Registration As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents VehicleID As TextBox
End Class
