<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class InvUtilForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InvUtilForm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CategoryID = New System.Windows.Forms.TextBox()
        Me.CreateBut = New System.Windows.Forms.Button()
        Me.ChooseCatBut = New System.Windows.Forms.Button()
        Me.CategoryBox = New System.Windows.Forms.TextBox()
        Me.ApplyCat = New System.Windows.Forms.CheckBox()
        Me.ConvertInv = New System.Windows.Forms.CheckBox()
        Me.DeleteUnused = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ConvertBuyBut = New System.Windows.Forms.Button()
        Me.DeleteBut = New System.Windows.Forms.Button()
        Me.ConvertInvBut = New System.Windows.Forms.Button()
        Me.RemoveBut = New System.Windows.Forms.Button()
        Me.AssignLocBut = New System.Windows.Forms.Button()
        Me.AssignBut = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.MMPeriod = New System.Windows.Forms.ComboBox()
        Me.MMOption1 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MaxBox = New System.Windows.Forms.TextBox()
        Me.MMOption0 = New System.Windows.Forms.RadioButton()
        Me.SetMinMaxBut = New System.Windows.Forms.Button()
        Me.MinBox = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.DownloadBut = New System.Windows.Forms.Button()
        Me.ImportBut = New System.Windows.Forms.Button()
        Me.LocationCheck = New System.Windows.Forms.CheckBox()
        Me.ExportBut = New System.Windows.Forms.Button()
        Me.BarcodeCheck = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.SpecialCombo = New System.Windows.Forms.ComboBox()
        Me.SpecialBut = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CategoryID)
        Me.GroupBox1.Controls.Add(Me.CreateBut)
        Me.GroupBox1.Controls.Add(Me.ChooseCatBut)
        Me.GroupBox1.Controls.Add(Me.CategoryBox)
        Me.GroupBox1.Controls.Add(Me.ApplyCat)
        Me.GroupBox1.Controls.Add(Me.ConvertInv)
        Me.GroupBox1.Controls.Add(Me.DeleteUnused)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(609, 100)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Parts processing"
        '
        'CategoryID
        '
        Me.CategoryID.Location = New System.Drawing.Point(270, 39)
        Me.CategoryID.Name = "CategoryID"
        Me.CategoryID.Size = New System.Drawing.Size(69, 22)
        Me.CategoryID.TabIndex = 205
        Me.CategoryID.Visible = False
        '
        'CreateBut
        '
        Me.CreateBut.Location = New System.Drawing.Point(434, 33)
        Me.CreateBut.Name = "CreateBut"
        Me.CreateBut.Size = New System.Drawing.Size(150, 35)
        Me.CreateBut.TabIndex = 202
        Me.CreateBut.Text = "Process parts"
        Me.CreateBut.UseVisualStyleBackColor = True
        '
        'ChooseCatBut
        '
        Me.ChooseCatBut.Location = New System.Drawing.Point(373, 66)
        Me.ChooseCatBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChooseCatBut.Name = "ChooseCatBut"
        Me.ChooseCatBut.Size = New System.Drawing.Size(38, 24)
        Me.ChooseCatBut.TabIndex = 201
        Me.ChooseCatBut.Text = "..."
        Me.ChooseCatBut.UseVisualStyleBackColor = True
        '
        'CategoryBox
        '
        Me.CategoryBox.Location = New System.Drawing.Point(177, 67)
        Me.CategoryBox.Name = "CategoryBox"
        Me.CategoryBox.ReadOnly = True
        Me.CategoryBox.Size = New System.Drawing.Size(196, 22)
        Me.CategoryBox.TabIndex = 3
        '
        'ApplyCat
        '
        Me.ApplyCat.AutoSize = True
        Me.ApplyCat.Location = New System.Drawing.Point(17, 69)
        Me.ApplyCat.Name = "ApplyCat"
        Me.ApplyCat.Size = New System.Drawing.Size(154, 18)
        Me.ApplyCat.TabIndex = 2
        Me.ApplyCat.Text = "Apply only to category:"
        Me.ApplyCat.UseVisualStyleBackColor = True
        '
        'ConvertInv
        '
        Me.ConvertInv.AutoSize = True
        Me.ConvertInv.Location = New System.Drawing.Point(17, 45)
        Me.ConvertInv.Name = "ConvertInv"
        Me.ConvertInv.Size = New System.Drawing.Size(223, 18)
        Me.ConvertInv.TabIndex = 1
        Me.ConvertInv.Text = "Convert catalog parts into inventory"
        Me.ConvertInv.UseVisualStyleBackColor = True
        '
        'DeleteUnused
        '
        Me.DeleteUnused.AutoSize = True
        Me.DeleteUnused.Location = New System.Drawing.Point(17, 21)
        Me.DeleteUnused.Name = "DeleteUnused"
        Me.DeleteUnused.Size = New System.Drawing.Size(180, 18)
        Me.DeleteUnused.TabIndex = 0
        Me.DeleteUnused.Text = "Delete unused catalog parts"
        Me.DeleteUnused.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ConvertBuyBut)
        Me.GroupBox2.Controls.Add(Me.DeleteBut)
        Me.GroupBox2.Controls.Add(Me.ConvertInvBut)
        Me.GroupBox2.Controls.Add(Me.RemoveBut)
        Me.GroupBox2.Controls.Add(Me.AssignLocBut)
        Me.GroupBox2.Controls.Add(Me.AssignBut)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 118)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(609, 117)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Multiple parts manipulation"
        '
        'ConvertBuyBut
        '
        Me.ConvertBuyBut.Location = New System.Drawing.Point(434, 67)
        Me.ConvertBuyBut.Name = "ConvertBuyBut"
        Me.ConvertBuyBut.Size = New System.Drawing.Size(150, 35)
        Me.ConvertBuyBut.TabIndex = 207
        Me.ConvertBuyBut.Text = "Convert to Buy-In..."
        Me.ConvertBuyBut.UseVisualStyleBackColor = True
        '
        'DeleteBut
        '
        Me.DeleteBut.Location = New System.Drawing.Point(434, 21)
        Me.DeleteBut.Name = "DeleteBut"
        Me.DeleteBut.Size = New System.Drawing.Size(150, 35)
        Me.DeleteBut.TabIndex = 206
        Me.DeleteBut.Text = "Delete..."
        Me.DeleteBut.UseVisualStyleBackColor = True
        '
        'ConvertInvBut
        '
        Me.ConvertInvBut.Location = New System.Drawing.Point(229, 67)
        Me.ConvertInvBut.Name = "ConvertInvBut"
        Me.ConvertInvBut.Size = New System.Drawing.Size(150, 35)
        Me.ConvertInvBut.TabIndex = 205
        Me.ConvertInvBut.Text = "Convert to inventory..."
        Me.ConvertInvBut.UseVisualStyleBackColor = True
        '
        'RemoveBut
        '
        Me.RemoveBut.Location = New System.Drawing.Point(229, 21)
        Me.RemoveBut.Name = "RemoveBut"
        Me.RemoveBut.Size = New System.Drawing.Size(150, 35)
        Me.RemoveBut.TabIndex = 204
        Me.RemoveBut.Text = "Hide..."
        Me.RemoveBut.UseVisualStyleBackColor = True
        '
        'AssignLocBut
        '
        Me.AssignLocBut.Location = New System.Drawing.Point(17, 67)
        Me.AssignLocBut.Name = "AssignLocBut"
        Me.AssignLocBut.Size = New System.Drawing.Size(150, 35)
        Me.AssignLocBut.TabIndex = 203
        Me.AssignLocBut.Text = "Assign location..."
        Me.AssignLocBut.UseVisualStyleBackColor = True
        '
        'AssignBut
        '
        Me.AssignBut.Location = New System.Drawing.Point(17, 21)
        Me.AssignBut.Name = "AssignBut"
        Me.AssignBut.Size = New System.Drawing.Size(150, 35)
        Me.AssignBut.TabIndex = 202
        Me.AssignBut.Text = "Assign category..."
        Me.AssignBut.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.MMPeriod)
        Me.GroupBox3.Controls.Add(Me.MMOption1)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.MaxBox)
        Me.GroupBox3.Controls.Add(Me.MMOption0)
        Me.GroupBox3.Controls.Add(Me.SetMinMaxBut)
        Me.GroupBox3.Controls.Add(Me.MinBox)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 241)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(609, 86)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Inventory min/max values"
        '
        'MMPeriod
        '
        Me.MMPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MMPeriod.FormattingEnabled = True
        Me.MMPeriod.Items.AddRange(New Object() {"Last month", "Last 3 months", "Last 6 months", "Last year"})
        Me.MMPeriod.Location = New System.Drawing.Point(211, 49)
        Me.MMPeriod.Name = "MMPeriod"
        Me.MMPeriod.Size = New System.Drawing.Size(102, 22)
        Me.MMPeriod.TabIndex = 208
        '
        'MMOption1
        '
        Me.MMOption1.AutoSize = True
        Me.MMOption1.Location = New System.Drawing.Point(17, 50)
        Me.MMOption1.Name = "MMOption1"
        Me.MMOption1.Size = New System.Drawing.Size(188, 18)
        Me.MMOption1.TabIndex = 207
        Me.MMOption1.TabStop = True
        Me.MMOption1.Text = "Calculate based on sales data:"
        Me.MMOption1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(279, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 14)
        Me.Label2.TabIndex = 206
        Me.Label2.Text = "Max"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(159, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(25, 14)
        Me.Label1.TabIndex = 205
        Me.Label1.Text = "Min"
        '
        'MaxBox
        '
        Me.MaxBox.Location = New System.Drawing.Point(310, 20)
        Me.MaxBox.Name = "MaxBox"
        Me.MaxBox.Size = New System.Drawing.Size(69, 22)
        Me.MaxBox.TabIndex = 204
        '
        'MMOption0
        '
        Me.MMOption0.AutoSize = True
        Me.MMOption0.Location = New System.Drawing.Point(17, 21)
        Me.MMOption0.Name = "MMOption0"
        Me.MMOption0.Size = New System.Drawing.Size(101, 18)
        Me.MMOption0.TabIndex = 203
        Me.MMOption0.TabStop = True
        Me.MMOption0.Text = "Set to values:"
        Me.MMOption0.UseVisualStyleBackColor = True
        '
        'SetMinMaxBut
        '
        Me.SetMinMaxBut.Location = New System.Drawing.Point(434, 26)
        Me.SetMinMaxBut.Name = "SetMinMaxBut"
        Me.SetMinMaxBut.Size = New System.Drawing.Size(150, 35)
        Me.SetMinMaxBut.TabIndex = 202
        Me.SetMinMaxBut.Text = "Set values"
        Me.SetMinMaxBut.UseVisualStyleBackColor = True
        '
        'MinBox
        '
        Me.MinBox.Location = New System.Drawing.Point(190, 20)
        Me.MinBox.Name = "MinBox"
        Me.MinBox.Size = New System.Drawing.Size(69, 22)
        Me.MinBox.TabIndex = 3
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.DownloadBut)
        Me.GroupBox4.Controls.Add(Me.ImportBut)
        Me.GroupBox4.Controls.Add(Me.LocationCheck)
        Me.GroupBox4.Controls.Add(Me.ExportBut)
        Me.GroupBox4.Controls.Add(Me.BarcodeCheck)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 333)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(609, 100)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Parts update"
        '
        'DownloadBut
        '
        Me.DownloadBut.Location = New System.Drawing.Point(434, 21)
        Me.DownloadBut.Name = "DownloadBut"
        Me.DownloadBut.Size = New System.Drawing.Size(150, 35)
        Me.DownloadBut.TabIndex = 204
        Me.DownloadBut.Text = "Download"
        Me.DownloadBut.UseVisualStyleBackColor = True
        '
        'ImportBut
        '
        Me.ImportBut.Location = New System.Drawing.Point(229, 21)
        Me.ImportBut.Name = "ImportBut"
        Me.ImportBut.Size = New System.Drawing.Size(150, 35)
        Me.ImportBut.TabIndex = 203
        Me.ImportBut.Text = "Import"
        Me.ImportBut.UseVisualStyleBackColor = True
        '
        'LocationCheck
        '
        Me.LocationCheck.AutoSize = True
        Me.LocationCheck.Location = New System.Drawing.Point(339, 67)
        Me.LocationCheck.Name = "LocationCheck"
        Me.LocationCheck.Size = New System.Drawing.Size(143, 18)
        Me.LocationCheck.TabIndex = 1
        Me.LocationCheck.Text = "Update locations only"
        Me.LocationCheck.UseVisualStyleBackColor = True
        '
        'ExportBut
        '
        Me.ExportBut.Location = New System.Drawing.Point(17, 21)
        Me.ExportBut.Name = "ExportBut"
        Me.ExportBut.Size = New System.Drawing.Size(150, 35)
        Me.ExportBut.TabIndex = 202
        Me.ExportBut.Text = "Export"
        Me.ExportBut.UseVisualStyleBackColor = True
        '
        'BarcodeCheck
        '
        Me.BarcodeCheck.AutoSize = True
        Me.BarcodeCheck.Location = New System.Drawing.Point(133, 67)
        Me.BarcodeCheck.Name = "BarcodeCheck"
        Me.BarcodeCheck.Size = New System.Drawing.Size(145, 18)
        Me.BarcodeCheck.TabIndex = 0
        Me.BarcodeCheck.Text = "Update barcodes only"
        Me.BarcodeCheck.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.SpecialCombo)
        Me.GroupBox5.Controls.Add(Me.SpecialBut)
        Me.GroupBox5.Location = New System.Drawing.Point(12, 439)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(609, 83)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Special parts import"
        '
        'SpecialCombo
        '
        Me.SpecialCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SpecialCombo.FormattingEnabled = True
        Me.SpecialCombo.Items.AddRange(New Object() {"ARB parts import", "Suzuki parts import", "TJM parts import", "Ironman import", "Yokohama import"})
        Me.SpecialCombo.Location = New System.Drawing.Point(17, 33)
        Me.SpecialCombo.Name = "SpecialCombo"
        Me.SpecialCombo.Size = New System.Drawing.Size(362, 22)
        Me.SpecialCombo.TabIndex = 209
        '
        'SpecialBut
        '
        Me.SpecialBut.Location = New System.Drawing.Point(434, 26)
        Me.SpecialBut.Name = "SpecialBut"
        Me.SpecialBut.Size = New System.Drawing.Size(150, 35)
        Me.SpecialBut.TabIndex = 202
        Me.SpecialBut.Text = "Process special"
        Me.SpecialBut.UseVisualStyleBackColor = True
        '
        'InvUtilForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(632, 533)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InvUtilForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Parts & inventory utilities"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents ApplyCat As CheckBox
    Friend WithEvents ConvertInv As CheckBox
    Friend WithEvents DeleteUnused As CheckBox
    Friend WithEvents CategoryBox As TextBox
    Friend WithEvents CreateBut As Button
    Friend WithEvents ChooseCatBut As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents ConvertBuyBut As Button
    Friend WithEvents DeleteBut As Button
    Friend WithEvents ConvertInvBut As Button
    Friend WithEvents RemoveBut As Button
    Friend WithEvents AssignLocBut As Button
    Friend WithEvents AssignBut As Button
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents MaxBox As TextBox
    Friend WithEvents MMOption0 As RadioButton
    Friend WithEvents SetMinMaxBut As Button
    Friend WithEvents MinBox As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents MMOption1 As RadioButton
    Friend WithEvents MMPeriod As ComboBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents DownloadBut As Button
    Friend WithEvents ImportBut As Button
    Friend WithEvents LocationCheck As CheckBox
    Friend WithEvents ExportBut As Button
    Friend WithEvents BarcodeCheck As CheckBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents SpecialCombo As ComboBox
    Friend WithEvents SpecialBut As Button
    Friend WithEvents CategoryID As TextBox
End Class
