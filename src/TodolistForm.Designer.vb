<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TodolistForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TodolistForm))
        Me.IsSystem = New System.Windows.Forms.CheckBox()
        Me.IsHidden = New System.Windows.Forms.CheckBox()
        Me.ChecklistID = New System.Windows.Forms.TextBox()
        Me.Checklist = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.ItemGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.AddBut = New System.Windows.Forms.Button()
        Me.RemoveBut = New System.Windows.Forms.Button()
        Me.UpBut = New System.Windows.Forms.Button()
        Me.DownBut = New System.Windows.Forms.Button()
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'IsSystem
        '
        Me.IsSystem.AutoSize = True
        Me.IsSystem.Location = New System.Drawing.Point(263, -3)
        Me.IsSystem.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IsSystem.Name = "IsSystem"
        Me.IsSystem.Size = New System.Drawing.Size(66, 18)
        Me.IsSystem.TabIndex = 96
        Me.IsSystem.Tag = "CheckField"
        Me.IsSystem.Text = "System"
        Me.IsSystem.UseVisualStyleBackColor = True
        Me.IsSystem.Visible = False
        '
        'IsHidden
        '
        Me.IsHidden.AutoSize = True
        Me.IsHidden.Location = New System.Drawing.Point(403, 14)
        Me.IsHidden.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IsHidden.Name = "IsHidden"
        Me.IsHidden.Size = New System.Drawing.Size(69, 18)
        Me.IsHidden.TabIndex = 95
        Me.IsHidden.Tag = "CheckField"
        Me.IsHidden.Text = "Inactive"
        Me.IsHidden.UseVisualStyleBackColor = True
        '
        'ChecklistID
        '
        Me.ChecklistID.Location = New System.Drawing.Point(162, -5)
        Me.ChecklistID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChecklistID.MaxLength = 100
        Me.ChecklistID.Name = "ChecklistID"
        Me.ChecklistID.Size = New System.Drawing.Size(62, 22)
        Me.ChecklistID.TabIndex = 94
        Me.ChecklistID.Tag = "AutoField"
        Me.ChecklistID.Visible = False
        '
        'Checklist
        '
        Me.Checklist.Location = New System.Drawing.Point(82, 12)
        Me.Checklist.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Checklist.MaxLength = 100
        Me.Checklist.Name = "Checklist"
        Me.Checklist.Size = New System.Drawing.Size(300, 22)
        Me.Checklist.TabIndex = 93
        Me.Checklist.Tag = "TextField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 15)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 14)
        Me.Label1.TabIndex = 92
        Me.Label1.Text = "To-do list"
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(609, 435)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 91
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 435)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 90
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'ItemGrid
        '
        Me.ItemGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ItemGrid.DefaultAutoGroupRow.Height = 19
        Me.ItemGrid.DefaultCol.AllowMoving = False
        Me.ItemGrid.DefaultRow.Height = 19
        Me.ItemGrid.DefaultRow.NormalCellHeight = 19
        Me.ItemGrid.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.ItemGrid.Header.Height = 18
        Me.ItemGrid.Location = New System.Drawing.Point(13, 49)
        Me.ItemGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ItemGrid.Name = "ItemGrid"
        Me.ItemGrid.RowMode = True
        Me.ItemGrid.Size = New System.Drawing.Size(589, 371)
        Me.ItemGrid.TabIndex = 97
        '
        'AddBut
        '
        Me.AddBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddBut.Location = New System.Drawing.Point(609, 171)
        Me.AddBut.Name = "AddBut"
        Me.AddBut.Size = New System.Drawing.Size(78, 37)
        Me.AddBut.TabIndex = 98
        Me.AddBut.Text = "Add"
        Me.AddBut.UseVisualStyleBackColor = True
        '
        'RemoveBut
        '
        Me.RemoveBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RemoveBut.Location = New System.Drawing.Point(609, 250)
        Me.RemoveBut.Name = "RemoveBut"
        Me.RemoveBut.Size = New System.Drawing.Size(78, 37)
        Me.RemoveBut.TabIndex = 100
        Me.RemoveBut.Text = "Remove"
        Me.RemoveBut.UseVisualStyleBackColor = True
        '
        'UpBut
        '
        Me.UpBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UpBut.Image = CType(resources.GetObject("UpBut.Image"), System.Drawing.Image)
        Me.UpBut.Location = New System.Drawing.Point(628, 86)
        Me.UpBut.Name = "UpBut"
        Me.UpBut.Size = New System.Drawing.Size(42, 37)
        Me.UpBut.TabIndex = 101
        Me.UpBut.UseVisualStyleBackColor = True
        '
        'DownBut
        '
        Me.DownBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DownBut.Image = CType(resources.GetObject("DownBut.Image"), System.Drawing.Image)
        Me.DownBut.Location = New System.Drawing.Point(628, 336)
        Me.DownBut.Name = "DownBut"
        Me.DownBut.Size = New System.Drawing.Size(42, 37)
        Me.DownBut.TabIndex = 102
        Me.DownBut.UseVisualStyleBackColor = True
        '
        'TodolistForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 514)
        Me.Controls.Add(Me.DownBut)
        Me.Controls.Add(Me.UpBut)
        Me.Controls.Add(Me.RemoveBut)
        Me.Controls.Add(Me.AddBut)
        Me.Controls.Add(Me.ItemGrid)
        Me.Controls.Add(Me.IsSystem)
        Me.Controls.Add(Me.IsHidden)
        Me.Controls.Add(Me.ChecklistID)
        Me.Controls.Add(Me.Checklist)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TodolistForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TodolistForm"
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents IsSystem As CheckBox
    Friend WithEvents IsHidden As CheckBox
    Friend WithEvents ChecklistID As TextBox
    Friend WithEvents Checklist As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents ItemGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents AddBut As Button
    Friend WithEvents RemoveBut As Button
    Friend WithEvents UpBut As Button
    Friend WithEvents DownBut As Button
End Class
