<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LoanCarDetailsForm
    Inherits MyBaseFormClass

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(LoanCarDetailsForm))
        Me.VehicleID = New TextBox()
        Me.IsHidden = New CheckBox()
        Me.Odometer = New TextBox()
        Me.Label3 = New Label()
        Me.Registration = New TextBox()
        Me.Label1 = New Label()
        Me.OKBut = New Button()
        Me.CancelBut = New Button()
        Me.Loan = New CheckBox()
        Me.Label6 = New Label()
        Me.Label5 = New Label()
        Me.Model = New ComboBox()
        Me.Make = New ComboBox()
        SuspendLayout()
        ' 
        ' VehicleID
        ' 
        VehicleID.Location = New Point(63, -6)
        VehicleID.Margin = New Padding(5)
        VehicleID.MaxLength = 100
        VehicleID.Name = "VehicleID"
        VehicleID.Size = New Size(75, 22)
        VehicleID.TabIndex = 49
        VehicleID.Tag = "AutoField"
        VehicleID.Text = "VehicleID"
        VehicleID.Visible = False
        ' 
        ' IsHidden
        ' 
        IsHidden.AutoSize = True
        IsHidden.Location = New Point(195, 32)
        IsHidden.Name = "IsHidden"
        IsHidden.Size = New Size(69, 18)
        IsHidden.TabIndex = 48
        IsHidden.Tag = "CheckField"
        IsHidden.Text = "Inactive"
        IsHidden.UseVisualStyleBackColor = True
        ' 
        ' Odometer
        ' 
        Odometer.Location = New Point(94, 46)
        Odometer.Margin = New Padding(5)
        Odometer.MaxLength = 100
        Odometer.Name = "Odometer"
        Odometer.Size = New Size(82, 22)
        Odometer.TabIndex = 47
        Odometer.Tag = "NumberField"
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(13, 49)
        Label3.Margin = New Padding(5)
        Label3.Name = "Label3"
        Label3.Size = New Size(63, 14)
        Label3.TabIndex = 46
        Label3.Text = "Odometer"
        ' 
        ' Registration
        ' 
        Registration.Location = New Point(94, 14)
        Registration.Margin = New Padding(5)
        Registration.MaxLength = 100
        Registration.Name = "Registration"
        Registration.Size = New Size(82, 22)
        Registration.TabIndex = 45
        Registration.Tag = "TextField"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(13, 17)
        Label1.Margin = New Padding(5)
        Label1.Name = "Label1"
        Label1.Size = New Size(71, 14)
        Label1.TabIndex = 44
        Label1.Text = "Registration"
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(264, 151)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 43
        OKBut.TabStop = False
        OKBut.Text = "OK"
        OKBut.TextAlign = ContentAlignment.BottomCenter
        OKBut.TextImageRelation = TextImageRelation.ImageAboveText
        OKBut.UseMnemonic = False
        OKBut.UseVisualStyleBackColor = True
        ' 
        ' CancelBut
        ' 
        CancelBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), Image)
        CancelBut.Location = New Point(13, 151)
        CancelBut.Margin = New Padding(4, 3, 4, 3)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New Size(78, 67)
        CancelBut.TabIndex = 42
        CancelBut.TabStop = False
        CancelBut.Text = "Cancel"
        CancelBut.TextAlign = ContentAlignment.BottomCenter
        CancelBut.TextImageRelation = TextImageRelation.ImageAboveText
        CancelBut.UseMnemonic = False
        CancelBut.UseVisualStyleBackColor = True
        ' 
        ' Loan
        ' 
        Loan.AutoSize = True
        Loan.Location = New Point(184, 8)
        Loan.Name = "Loan"
        Loan.Size = New Size(52, 18)
        Loan.TabIndex = 50
        Loan.Tag = "CheckField"
        Loan.Text = "Loan"
        Loan.UseVisualStyleBackColor = True
        Loan.Visible = False
        ' 
        ' Label6
        ' 
        Label6.Location = New Point(13, 109)
        Label6.Name = "Label6"
        Label6.Size = New Size(69, 21)
        Label6.TabIndex = 54
        Label6.Text = "Model"
        Label6.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Label5
        ' 
        Label5.Location = New Point(13, 81)
        Label5.Name = "Label5"
        Label5.Size = New Size(69, 21)
        Label5.TabIndex = 53
        Label5.Text = "Make"
        Label5.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Model
        ' 
        Model.FormattingEnabled = True
        Model.Location = New Point(94, 109)
        Model.MaxLength = 50
        Model.Name = "Model"
        Model.Size = New Size(248, 22)
        Model.TabIndex = 52
        Model.Tag = "TextField"
        ' 
        ' Make
        ' 
        Make.FormattingEnabled = True
        Make.Location = New Point(94, 81)
        Make.MaxLength = 50
        Make.Name = "Make"
        Make.Size = New Size(248, 22)
        Make.TabIndex = 51
        Make.Tag = "TextField"
        ' 
        ' LoanCarDetailsForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(355, 230)
        Controls.Add(Label6)
        Controls.Add(Label5)
        Controls.Add(Model)
        Controls.Add(Make)
        Controls.Add(Loan)
        Controls.Add(VehicleID)
        Controls.Add(IsHidden)
        Controls.Add(Odometer)
        Controls.Add(Label3)
        Controls.Add(Registration)
        Controls.Add(Label1)
        Controls.Add(OKBut)
        Controls.Add(CancelBut)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "LoanCarDetailsForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Loan car details"
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents VehicleID As TextBox
    Friend WithEvents IsHidden As System.Windows.Forms.CheckBox
    Friend WithEvents Odometer As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Registration As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OKBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents Loan As CheckBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Model As ComboBox
    Friend WithEvents Make As ComboBox
End Class
