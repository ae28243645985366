<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class AdjustmentForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AdjustmentForm))
        Me.Who = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ReasonLabel = New System.Windows.Forms.Label()
        Me.Why = New System.Windows.Forms.TextBox()
        Me.AdjustmentID = New System.Windows.Forms.TextBox()
        Me.JobID = New System.Windows.Forms.TextBox()
        Me.Value = New System.Windows.Forms.TextBox()
        Me.TheDate = New System.Windows.Forms.TextBox()
        Me.AdjType = New System.Windows.Forms.TextBox()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Who
        '
        Me.Who.Location = New System.Drawing.Point(62, 12)
        Me.Who.MaxLength = 50
        Me.Who.Name = "Who"
        Me.Who.Size = New System.Drawing.Size(292, 22)
        Me.Who.TabIndex = 0
        Me.Who.Tag = "TextField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 14)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Name"
        '
        'ReasonLabel
        '
        Me.ReasonLabel.AutoSize = True
        Me.ReasonLabel.Location = New System.Drawing.Point(14, 48)
        Me.ReasonLabel.Name = "ReasonLabel"
        Me.ReasonLabel.Size = New System.Drawing.Size(135, 14)
        Me.ReasonLabel.TabIndex = 3
        Me.ReasonLabel.Text = "Reason for adjustment:"
        '
        'Why
        '
        Me.Why.Location = New System.Drawing.Point(14, 65)
        Me.Why.MaxLength = 250
        Me.Why.Multiline = True
        Me.Why.Name = "Why"
        Me.Why.Size = New System.Drawing.Size(340, 81)
        Me.Why.TabIndex = 2
        Me.Why.Tag = "TextField"
        '
        'AdjustmentID
        '
        Me.AdjustmentID.Location = New System.Drawing.Point(383, 12)
        Me.AdjustmentID.Name = "AdjustmentID"
        Me.AdjustmentID.Size = New System.Drawing.Size(77, 22)
        Me.AdjustmentID.TabIndex = 4
        Me.AdjustmentID.Tag = "AutoField"
        Me.AdjustmentID.Visible = False
        '
        'JobID
        '
        Me.JobID.Location = New System.Drawing.Point(383, 40)
        Me.JobID.Name = "JobID"
        Me.JobID.Size = New System.Drawing.Size(77, 22)
        Me.JobID.TabIndex = 5
        Me.JobID.Tag = "NumberField"
        Me.JobID.Visible = False
        '
        'Value
        '
        Me.Value.Location = New System.Drawing.Point(383, 68)
        Me.Value.Name = "Value"
        Me.Value.Size = New System.Drawing.Size(77, 22)
        Me.Value.TabIndex = 6
        Me.Value.Tag = "MoneyField"
        Me.Value.Visible = False
        '
        'TheDate
        '
        Me.TheDate.Location = New System.Drawing.Point(383, 96)
        Me.TheDate.Name = "TheDate"
        Me.TheDate.Size = New System.Drawing.Size(77, 22)
        Me.TheDate.TabIndex = 7
        Me.TheDate.Tag = "DateField"
        Me.TheDate.Visible = False
        '
        'AdjType
        '
        Me.AdjType.Location = New System.Drawing.Point(383, 124)
        Me.AdjType.Name = "AdjType"
        Me.AdjType.Size = New System.Drawing.Size(77, 22)
        Me.AdjType.TabIndex = 8
        Me.AdjType.Tag = "TextField"
        Me.AdjType.Visible = False
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(276, 162)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 10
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
        Me.CancelBut.Location = New System.Drawing.Point(14, 162)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 9
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'AdjustmentForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(367, 241)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.AdjType)
        Me.Controls.Add(Me.TheDate)
        Me.Controls.Add(Me.Value)
        Me.Controls.Add(Me.JobID)
        Me.Controls.Add(Me.AdjustmentID)
        Me.Controls.Add(Me.ReasonLabel)
        Me.Controls.Add(Me.Why)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Who)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AdjustmentForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Job adjustment"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Who As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ReasonLabel As Label
    Friend WithEvents Why As TextBox
    Friend WithEvents AdjustmentID As TextBox
    Friend WithEvents JobID As TextBox
    Friend WithEvents Value As TextBox
    Friend WithEvents TheDate As TextBox
    Friend WithEvents AdjType As TextBox
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
End Class
