<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfirmForm
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConfirmForm))
        Me.ConfirmCheck = New System.Windows.Forms.CheckBox()
        Me.NoBut = New System.Windows.Forms.Button()
        Me.MainBox = New System.Windows.Forms.TextBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.YesBut = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ConfirmCheck
        '
        Me.ConfirmCheck.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConfirmCheck.Location = New System.Drawing.Point(14, 216)
        Me.ConfirmCheck.Name = "ConfirmCheck"
        Me.ConfirmCheck.Size = New System.Drawing.Size(536, 39)
        Me.ConfirmCheck.TabIndex = 13
        Me.ConfirmCheck.Text = "Tick this box"
        Me.ConfirmCheck.UseVisualStyleBackColor = True
        '
        'NoBut
        '
        Me.NoBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NoBut.DialogResult = System.Windows.Forms.DialogResult.No
        Me.NoBut.Image = CType(resources.GetObject("NoBut.Image"), System.Drawing.Image)
        Me.NoBut.Location = New System.Drawing.Point(14, 268)
        Me.NoBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NoBut.Name = "NoBut"
        Me.NoBut.Size = New System.Drawing.Size(78, 67)
        Me.NoBut.TabIndex = 12
        Me.NoBut.Text = "No"
        Me.NoBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.NoBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NoBut.UseVisualStyleBackColor = True
        '
        'MainBox
        '
        Me.MainBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainBox.Location = New System.Drawing.Point(14, 39)
        Me.MainBox.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MainBox.Multiline = True
        Me.MainBox.Name = "MainBox"
        Me.MainBox.ReadOnly = True
        Me.MainBox.Size = New System.Drawing.Size(536, 165)
        Me.MainBox.TabIndex = 11
        Me.MainBox.Text = "Blah"
        '
        'TitleLabel
        '
        Me.TitleLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleLabel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.TitleLabel.Location = New System.Drawing.Point(14, 11)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(536, 14)
        Me.TitleLabel.TabIndex = 10
        Me.TitleLabel.Text = "Confirmation"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'YesBut
        '
        Me.YesBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.YesBut.Image = CType(resources.GetObject("YesBut.Image"), System.Drawing.Image)
        Me.YesBut.Location = New System.Drawing.Point(472, 268)
        Me.YesBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.YesBut.Name = "YesBut"
        Me.YesBut.Size = New System.Drawing.Size(78, 67)
        Me.YesBut.TabIndex = 9
        Me.YesBut.Text = "Yes"
        Me.YesBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.YesBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.YesBut.UseVisualStyleBackColor = True
        '
        'ConfirmForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(564, 347)
        Me.ControlBox = False
        Me.Controls.Add(Me.ConfirmCheck)
        Me.Controls.Add(Me.NoBut)
        Me.Controls.Add(Me.MainBox)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.YesBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConfirmForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Please confirm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ConfirmCheck As System.Windows.Forms.CheckBox
    Friend WithEvents NoBut As System.Windows.Forms.Button
    Friend WithEvents MainBox As System.Windows.Forms.TextBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents YesBut As System.Windows.Forms.Button
End Class
