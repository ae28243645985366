<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConvertEstimateForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConvertEstimateForm))
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.BookingBut = New System.Windows.Forms.Button()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.JobCardBut = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        Me.CancelBut.Location = New System.Drawing.Point(13, 89)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 11
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'BookingBut
        '
        Me.BookingBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BookingBut.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.BookingBut.Image = CType(resources.GetObject("BookingBut.Image"), System.Drawing.Image)
        Me.BookingBut.Location = New System.Drawing.Point(154, 89)
        Me.BookingBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.BookingBut.Name = "BookingBut"
        Me.BookingBut.Size = New System.Drawing.Size(78, 67)
        Me.BookingBut.TabIndex = 10
        Me.BookingBut.Text = "Booking"
        Me.BookingBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BookingBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BookingBut.UseVisualStyleBackColor = True
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.TitleLabel.Location = New System.Drawing.Point(34, 32)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(313, 18)
        Me.TitleLabel.TabIndex = 9
        Me.TitleLabel.Text = "What do you want to convert the estimate to?"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'JobCardBut
        '
        Me.JobCardBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JobCardBut.DialogResult = System.Windows.Forms.DialogResult.Ignore
        Me.JobCardBut.Image = CType(resources.GetObject("JobCardBut.Image"), System.Drawing.Image)
        Me.JobCardBut.Location = New System.Drawing.Point(295, 89)
        Me.JobCardBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.JobCardBut.Name = "JobCardBut"
        Me.JobCardBut.Size = New System.Drawing.Size(78, 67)
        Me.JobCardBut.TabIndex = 8
        Me.JobCardBut.Text = "Job card"
        Me.JobCardBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.JobCardBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.JobCardBut.UseVisualStyleBackColor = True
        '
        'ConvertEstimateForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(386, 168)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.BookingBut)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.JobCardBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConvertEstimateForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Convert estimate"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CancelBut As Button
    Friend WithEvents BookingBut As Button
    Friend WithEvents TitleLabel As Label
    Friend WithEvents JobCardBut As Button
End Class
