<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ScanForm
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
        Me.ScanLabel = New System.Windows.Forms.Label()
        Me.ScanCode = New System.Windows.Forms.TextBox()
        Me.ResultLabel = New System.Windows.Forms.Label()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ScanLabel
        '
        Me.ScanLabel.AutoSize = True
        Me.ScanLabel.Location = New System.Drawing.Point(12, 15)
        Me.ScanLabel.Name = "ScanLabel"
        Me.ScanLabel.Size = New System.Drawing.Size(150, 14)
        Me.ScanLabel.TabIndex = 0
        Me.ScanLabel.Text = "Scan or type a barcode"
        '
        'ScanCode
        '
        Me.ScanCode.Location = New System.Drawing.Point(12, 36)
        Me.ScanCode.MaxLength = 100
        Me.ScanCode.Name = "ScanCode"
        Me.ScanCode.Size = New System.Drawing.Size(300, 22)
        Me.ScanCode.TabIndex = 1
        '
        'ResultLabel
        '
        Me.ResultLabel.Location = New System.Drawing.Point(12, 66)
        Me.ResultLabel.Name = "ResultLabel"
        Me.ResultLabel.Size = New System.Drawing.Size(396, 36)
        Me.ResultLabel.TabIndex = 2
        '
        'CancelBut
        '
        Me.CancelBut.Location = New System.Drawing.Point(12, 108)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(90, 32)
        Me.CancelBut.TabIndex = 4
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Close"
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Location = New System.Drawing.Point(318, 31)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(90, 32)
        Me.OKBut.TabIndex = 3
        Me.OKBut.TabStop = False
        Me.OKBut.Text = "Add"
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'ScanForm
        '
        Me.AcceptButton = Me.OKBut
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 152)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.ResultLabel)
        Me.Controls.Add(Me.ScanCode)
        Me.Controls.Add(Me.ScanLabel)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ScanForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Scan"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ScanLabel As System.Windows.Forms.Label
    Friend WithEvents ScanCode As System.Windows.Forms.TextBox
    Friend WithEvents ResultLabel As System.Windows.Forms.Label
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents OKBut As System.Windows.Forms.Button
End Class
