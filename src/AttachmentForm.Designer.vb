<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AttachmentForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AttachmentForm))
        Me.ActiveGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.Description = New System.Windows.Forms.RichTextBox()
        Me.Title = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TypeOption0 = New System.Windows.Forms.RadioButton()
        Me.TypeOption1 = New System.Windows.Forms.RadioButton()
        Me.TheClass = New System.Windows.Forms.TextBox()
        Me.TextItemID = New System.Windows.Forms.TextBox()
        Me.IsHidden = New System.Windows.Forms.CheckBox()
        Me.IsSystem = New System.Windows.Forms.CheckBox()
        Me.IsActive = New System.Windows.Forms.CheckBox()
        Me.PasteBut = New System.Windows.Forms.Button()
        Me.CopyBut = New System.Windows.Forms.Button()
        CType(Me.ActiveGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ActiveGrid
        '
        Me.ActiveGrid.DefaultAutoGroupRow.Height = 19
        Me.ActiveGrid.DefaultCol.AllowMoving = False
        Me.ActiveGrid.DefaultRow.Height = 19
        Me.ActiveGrid.DefaultRow.NormalCellHeight = 19
        Me.ActiveGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ActiveGrid.Header.Height = 18
        Me.ActiveGrid.Location = New System.Drawing.Point(78, 89)
        Me.ActiveGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ActiveGrid.Name = "ActiveGrid"
        Me.ActiveGrid.RowMode = True
        Me.ActiveGrid.SingleClickEdit = True
        Me.ActiveGrid.Size = New System.Drawing.Size(612, 472)
        Me.ActiveGrid.TabIndex = 110
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(612, 578)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 109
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 578)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 108
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'Description
        '
        Me.Description.Location = New System.Drawing.Point(224, 57)
        Me.Description.Name = "Description"
        Me.Description.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.Description.Size = New System.Drawing.Size(467, 476)
        Me.Description.TabIndex = 111
        Me.Description.Tag = "TextField"
        Me.Description.Text = ""
        '
        'Title
        '
        Me.Title.Location = New System.Drawing.Point(78, 21)
        Me.Title.Name = "Title"
        Me.Title.Size = New System.Drawing.Size(326, 22)
        Me.Title.TabIndex = 112
        Me.Title.Tag = "TextField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(27, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 14)
        Me.Label1.TabIndex = 113
        Me.Label1.Text = "Title"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(27, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 14)
        Me.Label2.TabIndex = 114
        Me.Label2.Text = "Type"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(27, 89)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 14)
        Me.Label3.TabIndex = 115
        Me.Label3.Text = "Details"
        '
        'TypeOption0
        '
        Me.TypeOption0.AutoSize = True
        Me.TypeOption0.Location = New System.Drawing.Point(78, 55)
        Me.TypeOption0.Name = "TypeOption0"
        Me.TypeOption0.Size = New System.Drawing.Size(51, 18)
        Me.TypeOption0.TabIndex = 116
        Me.TypeOption0.TabStop = True
        Me.TypeOption0.Text = "Text"
        Me.TypeOption0.UseVisualStyleBackColor = True
        '
        'TypeOption1
        '
        Me.TypeOption1.AutoSize = True
        Me.TypeOption1.Location = New System.Drawing.Point(135, 55)
        Me.TypeOption1.Name = "TypeOption1"
        Me.TypeOption1.Size = New System.Drawing.Size(59, 18)
        Me.TypeOption1.TabIndex = 117
        Me.TypeOption1.TabStop = True
        Me.TypeOption1.Text = "Active"
        Me.TypeOption1.UseVisualStyleBackColor = True
        '
        'TheClass
        '
        Me.TheClass.Location = New System.Drawing.Point(410, 21)
        Me.TheClass.Name = "TheClass"
        Me.TheClass.Size = New System.Drawing.Size(76, 22)
        Me.TheClass.TabIndex = 118
        Me.TheClass.Tag = "TextField"
        Me.TheClass.Visible = False
        '
        'TextItemID
        '
        Me.TextItemID.Location = New System.Drawing.Point(492, 21)
        Me.TextItemID.Name = "TextItemID"
        Me.TextItemID.Size = New System.Drawing.Size(76, 22)
        Me.TextItemID.TabIndex = 119
        Me.TextItemID.Tag = "AutoField"
        Me.TextItemID.Visible = False
        '
        'IsHidden
        '
        Me.IsHidden.AutoSize = True
        Me.IsHidden.Location = New System.Drawing.Point(13, 347)
        Me.IsHidden.Name = "IsHidden"
        Me.IsHidden.Size = New System.Drawing.Size(64, 18)
        Me.IsHidden.TabIndex = 120
        Me.IsHidden.Tag = "CheckField"
        Me.IsHidden.Text = "Hidden"
        Me.IsHidden.UseVisualStyleBackColor = True
        Me.IsHidden.Visible = False
        '
        'IsSystem
        '
        Me.IsSystem.AutoSize = True
        Me.IsSystem.Location = New System.Drawing.Point(13, 299)
        Me.IsSystem.Name = "IsSystem"
        Me.IsSystem.Size = New System.Drawing.Size(66, 18)
        Me.IsSystem.TabIndex = 121
        Me.IsSystem.Tag = "CheckField"
        Me.IsSystem.Text = "System"
        Me.IsSystem.UseVisualStyleBackColor = True
        Me.IsSystem.Visible = False
        '
        'IsActive
        '
        Me.IsActive.AutoSize = True
        Me.IsActive.Location = New System.Drawing.Point(13, 323)
        Me.IsActive.Name = "IsActive"
        Me.IsActive.Size = New System.Drawing.Size(60, 18)
        Me.IsActive.TabIndex = 122
        Me.IsActive.Tag = "CheckField"
        Me.IsActive.Text = "Active"
        Me.IsActive.UseVisualStyleBackColor = True
        Me.IsActive.Visible = False
        '
        'PasteBut
        '
        Me.PasteBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PasteBut.Image = CType(resources.GetObject("PasteBut.Image"), System.Drawing.Image)
        Me.PasteBut.Location = New System.Drawing.Point(376, 578)
        Me.PasteBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PasteBut.Name = "PasteBut"
        Me.PasteBut.Size = New System.Drawing.Size(78, 67)
        Me.PasteBut.TabIndex = 124
        Me.PasteBut.Text = "Paste"
        Me.PasteBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PasteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PasteBut.UseVisualStyleBackColor = True
        '
        'CopyBut
        '
        Me.CopyBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CopyBut.Image = CType(resources.GetObject("CopyBut.Image"), System.Drawing.Image)
        Me.CopyBut.Location = New System.Drawing.Point(248, 578)
        Me.CopyBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CopyBut.Name = "CopyBut"
        Me.CopyBut.Size = New System.Drawing.Size(78, 67)
        Me.CopyBut.TabIndex = 123
        Me.CopyBut.Text = "Copy"
        Me.CopyBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CopyBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CopyBut.UseVisualStyleBackColor = True
        '
        'AttachmentForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(703, 657)
        Me.Controls.Add(Me.PasteBut)
        Me.Controls.Add(Me.CopyBut)
        Me.Controls.Add(Me.IsActive)
        Me.Controls.Add(Me.IsSystem)
        Me.Controls.Add(Me.IsHidden)
        Me.Controls.Add(Me.TextItemID)
        Me.Controls.Add(Me.TheClass)
        Me.Controls.Add(Me.TypeOption1)
        Me.Controls.Add(Me.TypeOption0)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Title)
        Me.Controls.Add(Me.ActiveGrid)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.Description)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AttachmentForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Checklist"
        CType(Me.ActiveGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ActiveGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents Description As RichTextBox
    Friend WithEvents Title As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents TypeOption0 As RadioButton
    Friend WithEvents TypeOption1 As RadioButton
    Friend WithEvents TheClass As TextBox
    Friend WithEvents TextItemID As TextBox
    Friend WithEvents IsHidden As CheckBox
    Friend WithEvents IsSystem As CheckBox
    Friend WithEvents IsActive As CheckBox
    Friend WithEvents PasteBut As Button
    Friend WithEvents CopyBut As Button
End Class
