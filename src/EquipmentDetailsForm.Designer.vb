<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EquipmentDetailsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EquipmentDetailsForm))
        Me.IsSystem = New System.Windows.Forms.CheckBox()
        Me.EquipmentID = New System.Windows.Forms.TextBox()
        Me.IsHidden = New System.Windows.Forms.CheckBox()
        Me.Equipment = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.FrequencyCombo = New System.Windows.Forms.ComboBox()
        Me.SerialNo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MainType = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LastServiceDate = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.NextServiceDate = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Notes = New System.Windows.Forms.TextBox()
        Me.SupplierID = New System.Windows.Forms.TextBox()
        Me.Frequency = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.SupplierDetails = New System.Windows.Forms.Label()
        Me.ChooseSupplierBut = New System.Windows.Forms.Button()
        Me.Supplier = New System.Windows.Forms.TextBox()
        Me.TaskBut = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'IsSystem
        '
        Me.IsSystem.AutoSize = True
        Me.IsSystem.Location = New System.Drawing.Point(288, 149)
        Me.IsSystem.Name = "IsSystem"
        Me.IsSystem.Size = New System.Drawing.Size(66, 18)
        Me.IsSystem.TabIndex = 54
        Me.IsSystem.Tag = "CheckField"
        Me.IsSystem.Text = "System"
        Me.IsSystem.UseVisualStyleBackColor = True
        Me.IsSystem.Visible = False
        '
        'EquipmentID
        '
        Me.EquipmentID.Location = New System.Drawing.Point(288, 79)
        Me.EquipmentID.Margin = New System.Windows.Forms.Padding(5)
        Me.EquipmentID.MaxLength = 100
        Me.EquipmentID.Name = "EquipmentID"
        Me.EquipmentID.Size = New System.Drawing.Size(75, 22)
        Me.EquipmentID.TabIndex = 53
        Me.EquipmentID.Tag = "AutoField"
        Me.EquipmentID.Text = "EquipmentID"
        Me.EquipmentID.Visible = False
        '
        'IsHidden
        '
        Me.IsHidden.AutoSize = True
        Me.IsHidden.Location = New System.Drawing.Point(538, 45)
        Me.IsHidden.Name = "IsHidden"
        Me.IsHidden.Size = New System.Drawing.Size(69, 18)
        Me.IsHidden.TabIndex = 52
        Me.IsHidden.Tag = "CheckField"
        Me.IsHidden.Text = "Inactive"
        Me.IsHidden.UseVisualStyleBackColor = True
        '
        'Equipment
        '
        Me.Equipment.Location = New System.Drawing.Point(129, 11)
        Me.Equipment.Margin = New System.Windows.Forms.Padding(5)
        Me.Equipment.MaxLength = 100
        Me.Equipment.Name = "Equipment"
        Me.Equipment.Size = New System.Drawing.Size(273, 22)
        Me.Equipment.TabIndex = 51
        Me.Equipment.Tag = "TextField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 14)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 14)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "Equipment"
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(627, 269)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 49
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 269)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 48
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 79)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 14)
        Me.Label5.TabIndex = 47
        Me.Label5.Text = "Frequency"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FrequencyCombo
        '
        Me.FrequencyCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FrequencyCombo.FormattingEnabled = True
        Me.FrequencyCombo.Items.AddRange(New Object() {"Daily", "Weekly", "Fortnightly", "Monthly", "Quarterly", "6 monthly", "Annually"})
        Me.FrequencyCombo.Location = New System.Drawing.Point(129, 76)
        Me.FrequencyCombo.MaxLength = 50
        Me.FrequencyCombo.Name = "FrequencyCombo"
        Me.FrequencyCombo.Size = New System.Drawing.Size(140, 22)
        Me.FrequencyCombo.TabIndex = 46
        Me.FrequencyCombo.Tag = ""
        '
        'SerialNo
        '
        Me.SerialNo.Location = New System.Drawing.Point(538, 11)
        Me.SerialNo.Margin = New System.Windows.Forms.Padding(5)
        Me.SerialNo.MaxLength = 100
        Me.SerialNo.Name = "SerialNo"
        Me.SerialNo.Size = New System.Drawing.Size(131, 22)
        Me.SerialNo.TabIndex = 55
        Me.SerialNo.Tag = "TextField"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(453, 14)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 14)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "Serial/ID No."
        '
        'MainType
        '
        Me.MainType.Location = New System.Drawing.Point(129, 43)
        Me.MainType.Margin = New System.Windows.Forms.Padding(5)
        Me.MainType.MaxLength = 100
        Me.MainType.Name = "MainType"
        Me.MainType.Size = New System.Drawing.Size(140, 22)
        Me.MainType.TabIndex = 58
        Me.MainType.Tag = "TextField"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 46)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(105, 14)
        Me.Label3.TabIndex = 57
        Me.Label3.Text = "Maintenance type"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 111)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(99, 14)
        Me.Label4.TabIndex = 60
        Me.Label4.Text = "Last service date"
        '
        'LastServiceDate
        '
        Me.LastServiceDate.Location = New System.Drawing.Point(129, 108)
        Me.LastServiceDate.Margin = New System.Windows.Forms.Padding(5)
        Me.LastServiceDate.MaxLength = 100
        Me.LastServiceDate.Name = "LastServiceDate"
        Me.LastServiceDate.ReadOnly = True
        Me.LastServiceDate.Size = New System.Drawing.Size(78, 22)
        Me.LastServiceDate.TabIndex = 59
        Me.LastServiceDate.Tag = "DateField"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 143)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(103, 14)
        Me.Label6.TabIndex = 62
        Me.Label6.Text = "Next service date"
        '
        'NextServiceDate
        '
        Me.NextServiceDate.Location = New System.Drawing.Point(129, 140)
        Me.NextServiceDate.Margin = New System.Windows.Forms.Padding(5)
        Me.NextServiceDate.MaxLength = 100
        Me.NextServiceDate.Name = "NextServiceDate"
        Me.NextServiceDate.ReadOnly = True
        Me.NextServiceDate.Size = New System.Drawing.Size(78, 22)
        Me.NextServiceDate.TabIndex = 61
        Me.NextServiceDate.Tag = "DateField"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 178)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 14)
        Me.Label7.TabIndex = 63
        Me.Label7.Text = "Notes"
        '
        'Notes
        '
        Me.Notes.Location = New System.Drawing.Point(129, 175)
        Me.Notes.Margin = New System.Windows.Forms.Padding(5)
        Me.Notes.MaxLength = 0
        Me.Notes.Multiline = True
        Me.Notes.Name = "Notes"
        Me.Notes.Size = New System.Drawing.Size(234, 79)
        Me.Notes.TabIndex = 64
        Me.Notes.Tag = "TextField"
        '
        'SupplierID
        '
        Me.SupplierID.Location = New System.Drawing.Point(288, 103)
        Me.SupplierID.Margin = New System.Windows.Forms.Padding(5)
        Me.SupplierID.MaxLength = 100
        Me.SupplierID.Name = "SupplierID"
        Me.SupplierID.Size = New System.Drawing.Size(75, 22)
        Me.SupplierID.TabIndex = 65
        Me.SupplierID.Tag = "NumberField"
        Me.SupplierID.Text = "SupplierID"
        Me.SupplierID.Visible = False
        '
        'Frequency
        '
        Me.Frequency.Location = New System.Drawing.Point(288, 128)
        Me.Frequency.Margin = New System.Windows.Forms.Padding(5)
        Me.Frequency.MaxLength = 100
        Me.Frequency.Name = "Frequency"
        Me.Frequency.Size = New System.Drawing.Size(75, 22)
        Me.Frequency.TabIndex = 66
        Me.Frequency.Tag = "NumberField"
        Me.Frequency.Text = "Frequency"
        Me.Frequency.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.SupplierDetails)
        Me.GroupBox1.Controls.Add(Me.ChooseSupplierBut)
        Me.GroupBox1.Controls.Add(Me.Supplier)
        Me.GroupBox1.Location = New System.Drawing.Point(407, 89)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(298, 165)
        Me.GroupBox1.TabIndex = 67
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Service provider"
        '
        'SupplierDetails
        '
        Me.SupplierDetails.Location = New System.Drawing.Point(12, 51)
        Me.SupplierDetails.Margin = New System.Windows.Forms.Padding(5)
        Me.SupplierDetails.Name = "SupplierDetails"
        Me.SupplierDetails.Size = New System.Drawing.Size(275, 106)
        Me.SupplierDetails.TabIndex = 114
        Me.SupplierDetails.Text = "Supplier details"
        '
        'ChooseSupplierBut
        '
        Me.ChooseSupplierBut.Location = New System.Drawing.Point(253, 20)
        Me.ChooseSupplierBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChooseSupplierBut.Name = "ChooseSupplierBut"
        Me.ChooseSupplierBut.Size = New System.Drawing.Size(34, 24)
        Me.ChooseSupplierBut.TabIndex = 113
        Me.ChooseSupplierBut.Text = "..."
        Me.ChooseSupplierBut.UseVisualStyleBackColor = True
        '
        'Supplier
        '
        Me.Supplier.Location = New System.Drawing.Point(12, 21)
        Me.Supplier.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Supplier.MaxLength = 50
        Me.Supplier.Name = "Supplier"
        Me.Supplier.ReadOnly = True
        Me.Supplier.Size = New System.Drawing.Size(241, 22)
        Me.Supplier.TabIndex = 112
        Me.Supplier.Tag = ""
        '
        'TaskBut
        '
        Me.TaskBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TaskBut.Image = CType(resources.GetObject("TaskBut.Image"), System.Drawing.Image)
        Me.TaskBut.Location = New System.Drawing.Point(320, 269)
        Me.TaskBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaskBut.Name = "TaskBut"
        Me.TaskBut.Size = New System.Drawing.Size(78, 67)
        Me.TaskBut.TabIndex = 68
        Me.TaskBut.TabStop = False
        Me.TaskBut.Text = "Task"
        Me.TaskBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.TaskBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.TaskBut.UseMnemonic = False
        Me.TaskBut.UseVisualStyleBackColor = True
        '
        'EquipmentDetailsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(718, 348)
        Me.Controls.Add(Me.TaskBut)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Frequency)
        Me.Controls.Add(Me.SupplierID)
        Me.Controls.Add(Me.Notes)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.NextServiceDate)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LastServiceDate)
        Me.Controls.Add(Me.MainType)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.SerialNo)
        Me.Controls.Add(Me.IsSystem)
        Me.Controls.Add(Me.EquipmentID)
        Me.Controls.Add(Me.IsHidden)
        Me.Controls.Add(Me.Equipment)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.FrequencyCombo)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EquipmentDetailsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Equipment"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents IsSystem As System.Windows.Forms.CheckBox
    Friend WithEvents EquipmentID As System.Windows.Forms.TextBox
    Friend WithEvents IsHidden As System.Windows.Forms.CheckBox
    Friend WithEvents Equipment As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OKBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents FrequencyCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SerialNo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MainType As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LastServiceDate As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents NextServiceDate As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Notes As System.Windows.Forms.TextBox
    Friend WithEvents SupplierID As System.Windows.Forms.TextBox
    Friend WithEvents Frequency As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents SupplierDetails As Label
    Friend WithEvents ChooseSupplierBut As Button
    Friend WithEvents Supplier As TextBox
    Friend WithEvents TaskBut As System.Windows.Forms.Button
End Class
