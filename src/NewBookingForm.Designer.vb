<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewBookingForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NewBookingForm))
        Me.VehicleBut = New System.Windows.Forms.Button()
        Me.ClientBut = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'VehicleBut
        '
        Me.VehicleBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.VehicleBut.DialogResult = System.Windows.Forms.DialogResult.No
        Me.VehicleBut.Image = CType(resources.GetObject("VehicleBut.Image"), System.Drawing.Image)
        Me.VehicleBut.Location = New System.Drawing.Point(54, 146)
        Me.VehicleBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.VehicleBut.Name = "VehicleBut"
        Me.VehicleBut.Size = New System.Drawing.Size(78, 67)
        Me.VehicleBut.TabIndex = 215
        Me.VehicleBut.Text = "Vehicle"
        Me.VehicleBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.VehicleBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.VehicleBut.UseVisualStyleBackColor = True
        '
        'ClientBut
        '
        Me.ClientBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ClientBut.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.ClientBut.Image = CType(resources.GetObject("ClientBut.Image"), System.Drawing.Image)
        Me.ClientBut.Location = New System.Drawing.Point(54, 61)
        Me.ClientBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ClientBut.Name = "ClientBut"
        Me.ClientBut.Size = New System.Drawing.Size(78, 67)
        Me.ClientBut.TabIndex = 214
        Me.ClientBut.Text = "Client"
        Me.ClientBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ClientBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ClientBut.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(139, 14)
        Me.Label1.TabIndex = 216
        Me.Label1.Text = "Create new booking by:"
        '
        'NewBookingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(187, 247)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.VehicleBut)
        Me.Controls.Add(Me.ClientBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NewBookingForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New booking"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents VehicleBut As Button
    Friend WithEvents ClientBut As Button
    Friend WithEvents Label1 As Label
End Class
