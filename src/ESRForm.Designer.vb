<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ESRForm
    Inherits Automation.MyBaseFormClass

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ESRForm))
        Me.PrintBut = New System.Windows.Forms.Button()
        Me.EmailBut = New System.Windows.Forms.Button()
        Me.PreviewBut = New System.Windows.Forms.Button()
        Me.RemoveBut = New System.Windows.Forms.Button()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.PickGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.DateFrame = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ZeroCheck = New System.Windows.Forms.CheckBox()
        Me.RemitCheck = New System.Windows.Forms.CheckBox()
        Me.AgeCombo = New System.Windows.Forms.ComboBox()
        Me.ChangeEndDateBut = New System.Windows.Forms.Button()
        Me.ChangeStartDateBut = New System.Windows.Forms.Button()
        Me.EndDate = New System.Windows.Forms.TextBox()
        Me.StartDate = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.DateCombo = New System.Windows.Forms.ComboBox()
        CType(Me.PickGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DateFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrintBut
        '
        Me.PrintBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PrintBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.PrintBut.Image = CType(resources.GetObject("PrintBut.Image"), System.Drawing.Image)
        Me.PrintBut.Location = New System.Drawing.Point(645, 506)
        Me.PrintBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PrintBut.Name = "PrintBut"
        Me.PrintBut.Size = New System.Drawing.Size(78, 67)
        Me.PrintBut.TabIndex = 97
        Me.PrintBut.Text = "Print"
        Me.PrintBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PrintBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PrintBut.UseVisualStyleBackColor = True
        '
        'EmailBut
        '
        Me.EmailBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.EmailBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.EmailBut.Image = CType(resources.GetObject("EmailBut.Image"), System.Drawing.Image)
        Me.EmailBut.Location = New System.Drawing.Point(533, 506)
        Me.EmailBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EmailBut.Name = "EmailBut"
        Me.EmailBut.Size = New System.Drawing.Size(78, 67)
        Me.EmailBut.TabIndex = 96
        Me.EmailBut.Text = "Email"
        Me.EmailBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.EmailBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EmailBut.UseVisualStyleBackColor = True
        '
        'PreviewBut
        '
        Me.PreviewBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PreviewBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.PreviewBut.Image = CType(resources.GetObject("PreviewBut.Image"), System.Drawing.Image)
        Me.PreviewBut.Location = New System.Drawing.Point(421, 506)
        Me.PreviewBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PreviewBut.Name = "PreviewBut"
        Me.PreviewBut.Size = New System.Drawing.Size(78, 67)
        Me.PreviewBut.TabIndex = 95
        Me.PreviewBut.Text = "Preview"
        Me.PreviewBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PreviewBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PreviewBut.UseVisualStyleBackColor = True
        '
        'RemoveBut
        '
        Me.RemoveBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.RemoveBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.RemoveBut.Image = CType(resources.GetObject("RemoveBut.Image"), System.Drawing.Image)
        Me.RemoveBut.Location = New System.Drawing.Point(309, 506)
        Me.RemoveBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RemoveBut.Name = "RemoveBut"
        Me.RemoveBut.Size = New System.Drawing.Size(78, 67)
        Me.RemoveBut.TabIndex = 94
        Me.RemoveBut.Text = "Remove"
        Me.RemoveBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RemoveBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RemoveBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(941, 506)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 93
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'PickGrid
        '
        Me.PickGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PickGrid.DefaultAutoGroupRow.Height = 19
        Me.PickGrid.DefaultCol.AllowMoving = False
        Me.PickGrid.DefaultRow.Height = 19
        Me.PickGrid.DefaultRow.NormalCellHeight = 19
        Me.PickGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.PickGrid.Header.Height = 18
        Me.PickGrid.Location = New System.Drawing.Point(13, 12)
        Me.PickGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PickGrid.Name = "PickGrid"
        Me.PickGrid.ReadOnly = True
        Me.PickGrid.RowMode = True
        Me.PickGrid.Size = New System.Drawing.Size(1006, 426)
        Me.PickGrid.TabIndex = 98
        '
        'DateFrame
        '
        Me.DateFrame.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.DateFrame.Controls.Add(Me.Label1)
        Me.DateFrame.Controls.Add(Me.ZeroCheck)
        Me.DateFrame.Controls.Add(Me.RemitCheck)
        Me.DateFrame.Controls.Add(Me.AgeCombo)
        Me.DateFrame.Controls.Add(Me.ChangeEndDateBut)
        Me.DateFrame.Controls.Add(Me.ChangeStartDateBut)
        Me.DateFrame.Controls.Add(Me.EndDate)
        Me.DateFrame.Controls.Add(Me.StartDate)
        Me.DateFrame.Controls.Add(Me.Label38)
        Me.DateFrame.Controls.Add(Me.Label37)
        Me.DateFrame.Controls.Add(Me.DateCombo)
        Me.DateFrame.Location = New System.Drawing.Point(26, 444)
        Me.DateFrame.Name = "DateFrame"
        Me.DateFrame.Size = New System.Drawing.Size(981, 56)
        Me.DateFrame.TabIndex = 99
        Me.DateFrame.TabStop = False
        Me.DateFrame.Text = "Options"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(763, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 14)
        Me.Label1.TabIndex = 51
        Me.Label1.Text = "Aging formula:"
        '
        'ZeroCheck
        '
        Me.ZeroCheck.Location = New System.Drawing.Point(599, 14)
        Me.ZeroCheck.Name = "ZeroCheck"
        Me.ZeroCheck.Size = New System.Drawing.Size(142, 36)
        Me.ZeroCheck.TabIndex = 50
        Me.ZeroCheck.Text = "Exclude statements with zero balance"
        Me.ZeroCheck.UseVisualStyleBackColor = True
        '
        'RemitCheck
        '
        Me.RemitCheck.Location = New System.Drawing.Point(448, 14)
        Me.RemitCheck.Name = "RemitCheck"
        Me.RemitCheck.Size = New System.Drawing.Size(133, 36)
        Me.RemitCheck.TabIndex = 49
        Me.RemitCheck.Text = "Include remittance advice"
        Me.RemitCheck.UseVisualStyleBackColor = True
        '
        'AgeCombo
        '
        Me.AgeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AgeCombo.FormattingEnabled = True
        Me.AgeCombo.Items.AddRange(New Object() {"By date", "By allocation"})
        Me.AgeCombo.Location = New System.Drawing.Point(855, 20)
        Me.AgeCombo.Name = "AgeCombo"
        Me.AgeCombo.Size = New System.Drawing.Size(113, 22)
        Me.AgeCombo.TabIndex = 48
        '
        'ChangeEndDateBut
        '
        Me.ChangeEndDateBut.Location = New System.Drawing.Point(402, 20)
        Me.ChangeEndDateBut.Name = "ChangeEndDateBut"
        Me.ChangeEndDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChangeEndDateBut.TabIndex = 47
        Me.ChangeEndDateBut.UseVisualStyleBackColor = True
        '
        'ChangeStartDateBut
        '
        Me.ChangeStartDateBut.Location = New System.Drawing.Point(285, 20)
        Me.ChangeStartDateBut.Name = "ChangeStartDateBut"
        Me.ChangeStartDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChangeStartDateBut.TabIndex = 46
        Me.ChangeStartDateBut.UseVisualStyleBackColor = True
        '
        'EndDate
        '
        Me.EndDate.Location = New System.Drawing.Point(334, 21)
        Me.EndDate.Margin = New System.Windows.Forms.Padding(5)
        Me.EndDate.MaxLength = 100
        Me.EndDate.Name = "EndDate"
        Me.EndDate.Size = New System.Drawing.Size(68, 22)
        Me.EndDate.TabIndex = 45
        Me.EndDate.Tag = ""
        '
        'StartDate
        '
        Me.StartDate.Location = New System.Drawing.Point(217, 21)
        Me.StartDate.Margin = New System.Windows.Forms.Padding(5)
        Me.StartDate.MaxLength = 100
        Me.StartDate.Name = "StartDate"
        Me.StartDate.Size = New System.Drawing.Size(68, 22)
        Me.StartDate.TabIndex = 44
        Me.StartDate.Tag = ""
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(309, 24)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(22, 14)
        Me.Label38.TabIndex = 43
        Me.Label38.Text = "To"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(178, 24)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(34, 14)
        Me.Label37.TabIndex = 42
        Me.Label37.Text = "From"
        '
        'DateCombo
        '
        Me.DateCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DateCombo.FormattingEnabled = True
        Me.DateCombo.Location = New System.Drawing.Point(12, 21)
        Me.DateCombo.Name = "DateCombo"
        Me.DateCombo.Size = New System.Drawing.Size(150, 22)
        Me.DateCombo.TabIndex = 41
        '
        'ESRForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1032, 585)
        Me.Controls.Add(Me.DateFrame)
        Me.Controls.Add(Me.PickGrid)
        Me.Controls.Add(Me.PrintBut)
        Me.Controls.Add(Me.EmailBut)
        Me.Controls.Add(Me.PreviewBut)
        Me.Controls.Add(Me.RemoveBut)
        Me.Controls.Add(Me.OKBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ESRForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Create statements"
        CType(Me.PickGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DateFrame.ResumeLayout(False)
        Me.DateFrame.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PrintBut As System.Windows.Forms.Button
    Friend WithEvents EmailBut As System.Windows.Forms.Button
    Friend WithEvents PreviewBut As System.Windows.Forms.Button
    Friend WithEvents RemoveBut As System.Windows.Forms.Button
    Friend WithEvents OKBut As System.Windows.Forms.Button
    Friend WithEvents PickGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents DateFrame As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ZeroCheck As CheckBox
    Friend WithEvents RemitCheck As CheckBox
    Friend WithEvents AgeCombo As ComboBox
    Friend WithEvents ChangeEndDateBut As Button
    Friend WithEvents ChangeStartDateBut As Button
    Friend WithEvents EndDate As TextBox
    Friend WithEvents StartDate As TextBox
    Friend WithEvents Label38 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents DateCombo As ComboBox
End Class
