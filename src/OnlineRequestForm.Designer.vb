Imports TenTec.Windows

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OnlineRequestForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OnlineRequestForm))
        Me.OKBut = New System.Windows.Forms.Button()
        Me.RemoveBut = New System.Windows.Forms.Button()
        Me.RequestGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultColHdrStyle = New TenTec.Windows.iGridLib.iGColHdrStyle()
        Me.RefreshBut = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.OLJCCheck = New System.Windows.Forms.CheckBox()
        Me.MyACCheck = New System.Windows.Forms.CheckBox()
        Me.ReadCheck = New System.Windows.Forms.CheckBox()
        Me.UnreadCheck = New System.Windows.Forms.CheckBox()
        Me.IGrid1DefaultCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        Me.IGrid1RowTextColCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        CType(Me.RequestGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OKBut
        '
        Me.OKBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(709, 493)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 18
        Me.OKBut.TabStop = false
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseMnemonic = false
        Me.OKBut.UseVisualStyleBackColor = true
        '
        'RemoveBut
        '
        Me.RemoveBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.RemoveBut.Image = CType(resources.GetObject("RemoveBut.Image"), System.Drawing.Image)
        Me.RemoveBut.Location = New System.Drawing.Point(430, 493)
        Me.RemoveBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RemoveBut.Name = "RemoveBut"
        Me.RemoveBut.Size = New System.Drawing.Size(78, 67)
        Me.RemoveBut.TabIndex = 17
        Me.RemoveBut.TabStop = false
        Me.RemoveBut.Text = "Remove"
        Me.RemoveBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RemoveBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RemoveBut.UseMnemonic = false
        Me.RemoveBut.UseVisualStyleBackColor = true
        '
        'RequestGrid
        '
        Me.RequestGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.RequestGrid.DefaultAutoGroupRow.Height = 19
        Me.RequestGrid.DefaultCol.AllowGrouping = false
        Me.RequestGrid.DefaultCol.AllowMoving = false
        Me.RequestGrid.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.RequestGrid.DefaultRow.Height = 19
        Me.RequestGrid.DefaultRow.NormalCellHeight = 19
        Me.RequestGrid.Font = New System.Drawing.Font("Tahoma", 9!)
        Me.RequestGrid.Header.Height = 18
        Me.RequestGrid.Location = New System.Drawing.Point(13, 84)
        Me.RequestGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RequestGrid.Name = "RequestGrid"
        Me.RequestGrid.ReadOnly = true
        Me.RequestGrid.RowMode = true
        Me.RequestGrid.Size = New System.Drawing.Size(774, 394)
        Me.RequestGrid.TabIndex = 19
        '
        'IGrid1DefaultColHdrStyle
        '
        Me.IGrid1DefaultColHdrStyle.BackColor = System.Drawing.SystemColors.Control
        Me.IGrid1DefaultColHdrStyle.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'RefreshBut
        '
        Me.RefreshBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.RefreshBut.Image = CType(resources.GetObject("RefreshBut.Image"), System.Drawing.Image)
        Me.RefreshBut.Location = New System.Drawing.Point(293, 493)
        Me.RefreshBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RefreshBut.Name = "RefreshBut"
        Me.RefreshBut.Size = New System.Drawing.Size(78, 67)
        Me.RefreshBut.TabIndex = 20
        Me.RefreshBut.TabStop = false
        Me.RefreshBut.Text = "Refresh"
        Me.RefreshBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RefreshBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RefreshBut.UseMnemonic = false
        Me.RefreshBut.UseVisualStyleBackColor = true
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.OLJCCheck)
        Me.GroupBox1.Controls.Add(Me.MyACCheck)
        Me.GroupBox1.Controls.Add(Me.ReadCheck)
        Me.GroupBox1.Controls.Add(Me.UnreadCheck)
        Me.GroupBox1.Location = New System.Drawing.Point(130, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(540, 57)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "Requests to show"
        '
        'OLJCCheck
        '
        Me.OLJCCheck.Checked = true
        Me.OLJCCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OLJCCheck.Image = CType(resources.GetObject("OLJCCheck.Image"), System.Drawing.Image)
        Me.OLJCCheck.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OLJCCheck.Location = New System.Drawing.Point(398, 16)
        Me.OLJCCheck.Name = "OLJCCheck"
        Me.OLJCCheck.Size = New System.Drawing.Size(135, 35)
        Me.OLJCCheck.TabIndex = 3
        Me.OLJCCheck.Text = "Online job card"
        Me.OLJCCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.OLJCCheck.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.OLJCCheck.UseVisualStyleBackColor = true
        '
        'MyACCheck
        '
        Me.MyACCheck.Checked = true
        Me.MyACCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MyACCheck.Image = CType(resources.GetObject("MyACCheck.Image"), System.Drawing.Image)
        Me.MyACCheck.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MyACCheck.Location = New System.Drawing.Point(239, 16)
        Me.MyACCheck.Name = "MyACCheck"
        Me.MyACCheck.Size = New System.Drawing.Size(135, 35)
        Me.MyACCheck.TabIndex = 2
        Me.MyACCheck.Text = "MyAutoConnect"
        Me.MyACCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MyACCheck.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.MyACCheck.UseVisualStyleBackColor = true
        '
        'ReadCheck
        '
        Me.ReadCheck.Checked = true
        Me.ReadCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ReadCheck.Image = CType(resources.GetObject("ReadCheck.Image"), System.Drawing.Image)
        Me.ReadCheck.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ReadCheck.Location = New System.Drawing.Point(138, 16)
        Me.ReadCheck.Name = "ReadCheck"
        Me.ReadCheck.Size = New System.Drawing.Size(86, 35)
        Me.ReadCheck.TabIndex = 1
        Me.ReadCheck.Text = "Read"
        Me.ReadCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ReadCheck.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ReadCheck.UseVisualStyleBackColor = true
        '
        'UnreadCheck
        '
        Me.UnreadCheck.Checked = true
        Me.UnreadCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.UnreadCheck.Image = CType(resources.GetObject("UnreadCheck.Image"), System.Drawing.Image)
        Me.UnreadCheck.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnreadCheck.Location = New System.Drawing.Point(20, 16)
        Me.UnreadCheck.Name = "UnreadCheck"
        Me.UnreadCheck.Size = New System.Drawing.Size(93, 35)
        Me.UnreadCheck.TabIndex = 0
        Me.UnreadCheck.Text = "Unread"
        Me.UnreadCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.UnreadCheck.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.UnreadCheck.UseVisualStyleBackColor = true
        '
        'OnlineRequestForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 14!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 572)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.RefreshBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.RemoveBut)
        Me.Controls.Add(Me.RequestGrid)
        Me.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "OnlineRequestForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Online requests"
        CType(Me.RequestGrid,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupBox1.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub

    Friend WithEvents OKBut As Button
    Friend WithEvents RemoveBut As Button
    Friend WithEvents RequestGrid As iGridLib.iGrid
    Friend WithEvents RefreshBut As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents UnreadCheck As CheckBox
    Friend WithEvents OLJCCheck As CheckBox
    Friend WithEvents MyACCheck As CheckBox
    Friend WithEvents ReadCheck As CheckBox
    Friend WithEvents IGrid1DefaultColHdrStyle As iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1DefaultCellStyle As iGridLib.iGCellStyle
    Friend WithEvents IGrid1RowTextColCellStyle As iGridLib.iGCellStyle
End Class
