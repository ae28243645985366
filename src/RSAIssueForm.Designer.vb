<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class RSAIssueForm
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
        Me.ClientLabel = New System.Windows.Forms.Label()
        Me.ClientText = New System.Windows.Forms.Label()
        Me.VehicleLabel = New System.Windows.Forms.Label()
        Me.VehicleText = New System.Windows.Forms.Label()
        Me.NumberLabel = New System.Windows.Forms.Label()
        Me.RSANumber = New System.Windows.Forms.Label()
        Me.FromLabel = New System.Windows.Forms.Label()
        Me.RSAFromDate = New System.Windows.Forms.Label()
        Me.ToLabel = New System.Windows.Forms.Label()
        Me.RSAToDate = New System.Windows.Forms.Label()
        Me.RSAFrame = New System.Windows.Forms.GroupBox()
        Me.RSAPrint = New System.Windows.Forms.CheckBox()
        Me.RSAEmail = New System.Windows.Forms.CheckBox()
        Me.RSASMS = New System.Windows.Forms.CheckBox()
        Me.RSAMyAC = New System.Windows.Forms.CheckBox()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.RSAFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'ClientLabel
        '
        Me.ClientLabel.AutoSize = True
        Me.ClientLabel.Location = New System.Drawing.Point(12, 15)
        Me.ClientLabel.Name = "ClientLabel"
        Me.ClientLabel.Size = New System.Drawing.Size(39, 14)
        Me.ClientLabel.TabIndex = 0
        Me.ClientLabel.Text = "Client"
        '
        'ClientText
        '
        Me.ClientText.Location = New System.Drawing.Point(110, 15)
        Me.ClientText.Name = "ClientText"
        Me.ClientText.Size = New System.Drawing.Size(262, 18)
        Me.ClientText.TabIndex = 1
        '
        'VehicleLabel
        '
        Me.VehicleLabel.AutoSize = True
        Me.VehicleLabel.Location = New System.Drawing.Point(12, 39)
        Me.VehicleLabel.Name = "VehicleLabel"
        Me.VehicleLabel.Size = New System.Drawing.Size(48, 14)
        Me.VehicleLabel.TabIndex = 2
        Me.VehicleLabel.Text = "Vehicle"
        '
        'VehicleText
        '
        Me.VehicleText.Location = New System.Drawing.Point(110, 39)
        Me.VehicleText.Name = "VehicleText"
        Me.VehicleText.Size = New System.Drawing.Size(262, 18)
        Me.VehicleText.TabIndex = 3
        '
        'NumberLabel
        '
        Me.NumberLabel.AutoSize = True
        Me.NumberLabel.Location = New System.Drawing.Point(12, 63)
        Me.NumberLabel.Name = "NumberLabel"
        Me.NumberLabel.Size = New System.Drawing.Size(84, 14)
        Me.NumberLabel.TabIndex = 4
        Me.NumberLabel.Text = "Membership#"
        '
        'RSANumber
        '
        Me.RSANumber.Location = New System.Drawing.Point(110, 63)
        Me.RSANumber.Name = "RSANumber"
        Me.RSANumber.Size = New System.Drawing.Size(262, 18)
        Me.RSANumber.TabIndex = 5
        '
        'FromLabel
        '
        Me.FromLabel.AutoSize = True
        Me.FromLabel.Location = New System.Drawing.Point(12, 87)
        Me.FromLabel.Name = "FromLabel"
        Me.FromLabel.Size = New System.Drawing.Size(34, 14)
        Me.FromLabel.TabIndex = 6
        Me.FromLabel.Text = "From"
        '
        'RSAFromDate
        '
        Me.RSAFromDate.Location = New System.Drawing.Point(110, 87)
        Me.RSAFromDate.Name = "RSAFromDate"
        Me.RSAFromDate.Size = New System.Drawing.Size(90, 18)
        Me.RSAFromDate.TabIndex = 7
        '
        'ToLabel
        '
        Me.ToLabel.AutoSize = True
        Me.ToLabel.Location = New System.Drawing.Point(206, 87)
        Me.ToLabel.Name = "ToLabel"
        Me.ToLabel.Size = New System.Drawing.Size(21, 14)
        Me.ToLabel.TabIndex = 8
        Me.ToLabel.Text = "To"
        '
        'RSAToDate
        '
        Me.RSAToDate.Location = New System.Drawing.Point(240, 87)
        Me.RSAToDate.Name = "RSAToDate"
        Me.RSAToDate.Size = New System.Drawing.Size(90, 18)
        Me.RSAToDate.TabIndex = 9
        '
        'RSAFrame
        '
        Me.RSAFrame.Controls.Add(Me.RSAMyAC)
        Me.RSAFrame.Controls.Add(Me.RSASMS)
        Me.RSAFrame.Controls.Add(Me.RSAEmail)
        Me.RSAFrame.Controls.Add(Me.RSAPrint)
        Me.RSAFrame.Location = New System.Drawing.Point(12, 114)
        Me.RSAFrame.Name = "RSAFrame"
        Me.RSAFrame.Size = New System.Drawing.Size(360, 52)
        Me.RSAFrame.TabIndex = 10
        Me.RSAFrame.TabStop = False
        Me.RSAFrame.Text = "RSA issue"
        '
        'RSAPrint
        '
        Me.RSAPrint.AutoSize = True
        Me.RSAPrint.Location = New System.Drawing.Point(16, 21)
        Me.RSAPrint.Name = "RSAPrint"
        Me.RSAPrint.Size = New System.Drawing.Size(51, 18)
        Me.RSAPrint.TabIndex = 0
        Me.RSAPrint.Text = "Print"
        Me.RSAPrint.UseVisualStyleBackColor = True
        '
        'RSAEmail
        '
        Me.RSAEmail.AutoSize = True
        Me.RSAEmail.Location = New System.Drawing.Point(106, 21)
        Me.RSAEmail.Name = "RSAEmail"
        Me.RSAEmail.Size = New System.Drawing.Size(53, 18)
        Me.RSAEmail.TabIndex = 1
        Me.RSAEmail.Text = "Email"
        Me.RSAEmail.UseVisualStyleBackColor = True
        '
        'RSASMS
        '
        Me.RSASMS.AutoSize = True
        Me.RSASMS.Location = New System.Drawing.Point(196, 21)
        Me.RSASMS.Name = "RSASMS"
        Me.RSASMS.Size = New System.Drawing.Size(49, 18)
        Me.RSASMS.TabIndex = 2
        Me.RSASMS.Text = "SMS"
        Me.RSASMS.UseVisualStyleBackColor = True
        '
        'RSAMyAC
        '
        Me.RSAMyAC.AutoSize = True
        Me.RSAMyAC.Location = New System.Drawing.Point(286, 21)
        Me.RSAMyAC.Name = "RSAMyAC"
        Me.RSAMyAC.Size = New System.Drawing.Size(56, 18)
        Me.RSAMyAC.TabIndex = 3
        Me.RSAMyAC.Text = "MyAC"
        Me.RSAMyAC.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Location = New System.Drawing.Point(12, 178)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(90, 32)
        Me.CancelBut.TabIndex = 12
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Location = New System.Drawing.Point(282, 178)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(90, 32)
        Me.OKBut.TabIndex = 11
        Me.OKBut.Text = "Issue"
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'RSAIssueForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 222)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.RSAFrame)
        Me.Controls.Add(Me.RSAToDate)
        Me.Controls.Add(Me.ToLabel)
        Me.Controls.Add(Me.RSAFromDate)
        Me.Controls.Add(Me.FromLabel)
        Me.Controls.Add(Me.RSANumber)
        Me.Controls.Add(Me.NumberLabel)
        Me.Controls.Add(Me.VehicleText)
        Me.Controls.Add(Me.VehicleLabel)
        Me.Controls.Add(Me.ClientText)
        Me.Controls.Add(Me.ClientLabel)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RSAIssueForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "RSA issue"
        Me.RSAFrame.ResumeLayout(False)
        Me.RSAFrame.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ClientLabel As System.Windows.Forms.Label
    Friend WithEvents ClientText As System.Windows.Forms.Label
    Friend WithEvents VehicleLabel As System.Windows.Forms.Label
    Friend WithEvents VehicleText As System.Windows.Forms.Label
    Friend WithEvents NumberLabel As System.Windows.Forms.Label
    Friend WithEvents RSANumber As System.Windows.Forms.Label
    Friend WithEvents FromLabel As System.Windows.Forms.Label
    Friend WithEvents RSAFromDate As System.Windows.Forms.Label
    Friend WithEvents ToLabel As System.Windows.Forms.Label
    Friend WithEvents RSAToDate As System.Windows.Forms.Label
    Friend WithEvents RSAFrame As System.Windows.Forms.GroupBox
    Friend WithEvents RSAPrint As System.Windows.Forms.CheckBox
    Friend WithEvents RSAEmail As System.Windows.Forms.CheckBox
    Friend WithEvents RSASMS As System.Windows.Forms.CheckBox
    Friend WithEvents RSAMyAC As System.Windows.Forms.CheckBox
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents OKBut As System.Windows.Forms.Button
End Class
