<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class YesNoForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(YesNoForm))
        Me.YesBut = New System.Windows.Forms.Button()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.MainBox = New System.Windows.Forms.TextBox()
        Me.NoBut = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'YesBut
        '
        Me.YesBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.YesBut.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.YesBut.Image = CType(resources.GetObject("YesBut.Image"), System.Drawing.Image)
        Me.YesBut.Location = New System.Drawing.Point(392, 195)
        Me.YesBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.YesBut.Name = "YesBut"
        Me.YesBut.Size = New System.Drawing.Size(78, 67)
        Me.YesBut.TabIndex = 0
        Me.YesBut.Text = "Yes"
        Me.YesBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.YesBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.YesBut.UseVisualStyleBackColor = True
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(14, 10)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(150, 14)
        Me.TitleLabel.TabIndex = 1
        Me.TitleLabel.Text = "This is the title of the box"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'MainBox
        '
        Me.MainBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MainBox.Location = New System.Drawing.Point(14, 38)
        Me.MainBox.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MainBox.Multiline = True
        Me.MainBox.Name = "MainBox"
        Me.MainBox.ReadOnly = True
        Me.MainBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MainBox.Size = New System.Drawing.Size(455, 145)
        Me.MainBox.TabIndex = 2
        '
        'NoBut
        '
        Me.NoBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NoBut.DialogResult = System.Windows.Forms.DialogResult.No
        Me.NoBut.Image = CType(resources.GetObject("NoBut.Image"), System.Drawing.Image)
        Me.NoBut.Location = New System.Drawing.Point(14, 195)
        Me.NoBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NoBut.Name = "NoBut"
        Me.NoBut.Size = New System.Drawing.Size(78, 67)
        Me.NoBut.TabIndex = 3
        Me.NoBut.Text = "No"
        Me.NoBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.NoBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NoBut.UseVisualStyleBackColor = True
        '
        'YesNoForm
        '
        Me.AcceptButton = Me.YesBut
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.NoBut
        Me.ClientSize = New System.Drawing.Size(484, 275)
        Me.ControlBox = False
        Me.Controls.Add(Me.NoBut)
        Me.Controls.Add(Me.MainBox)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.YesBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "YesNoForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Automation"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents YesBut As Button
    Friend WithEvents TitleLabel As Label
    Friend WithEvents MainBox As TextBox
    Friend WithEvents NoBut As Button
End Class
