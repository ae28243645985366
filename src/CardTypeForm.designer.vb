<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CardTypeForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CardTypeForm))
        Me.CardTypeID = New System.Windows.Forms.TextBox()
        Me.CardType = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.IsSystem = New System.Windows.Forms.CheckBox()
        Me.IsHidden = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ShowSurcharge = New System.Windows.Forms.TextBox()
        Me.Surcharge = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'CardTypeID
        '
        Me.CardTypeID.Location = New System.Drawing.Point(179, -8)
        Me.CardTypeID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CardTypeID.MaxLength = 100
        Me.CardTypeID.Name = "CardTypeID"
        Me.CardTypeID.Size = New System.Drawing.Size(62, 22)
        Me.CardTypeID.TabIndex = 31
        Me.CardTypeID.Tag = "AutoField"
        Me.CardTypeID.Visible = False
        '
        'CardType
        '
        Me.CardType.Location = New System.Drawing.Point(79, 12)
        Me.CardType.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CardType.MaxLength = 100
        Me.CardType.Name = "CardType"
        Me.CardType.Size = New System.Drawing.Size(220, 22)
        Me.CardType.TabIndex = 30
        Me.CardType.Tag = "TextField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 15)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 14)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Card type"
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(219, 79)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 28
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 79)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 27
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'IsSystem
        '
        Me.IsSystem.AutoSize = True
        Me.IsSystem.Location = New System.Drawing.Point(124, 124)
        Me.IsSystem.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IsSystem.Name = "IsSystem"
        Me.IsSystem.Size = New System.Drawing.Size(66, 18)
        Me.IsSystem.TabIndex = 35
        Me.IsSystem.Tag = "CheckField"
        Me.IsSystem.Text = "System"
        Me.IsSystem.UseVisualStyleBackColor = True
        Me.IsSystem.Visible = False
        '
        'IsHidden
        '
        Me.IsHidden.AutoSize = True
        Me.IsHidden.Location = New System.Drawing.Point(230, 43)
        Me.IsHidden.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IsHidden.Name = "IsHidden"
        Me.IsHidden.Size = New System.Drawing.Size(69, 18)
        Me.IsHidden.TabIndex = 34
        Me.IsHidden.Tag = "CheckField"
        Me.IsHidden.Text = "Inactive"
        Me.IsHidden.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 44)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 14)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "Surcharge"
        '
        'ShowSurcharge
        '
        Me.ShowSurcharge.Location = New System.Drawing.Point(79, 41)
        Me.ShowSurcharge.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ShowSurcharge.MaxLength = 50
        Me.ShowSurcharge.Name = "ShowSurcharge"
        Me.ShowSurcharge.Size = New System.Drawing.Size(57, 22)
        Me.ShowSurcharge.TabIndex = 32
        Me.ShowSurcharge.Tag = ""
        '
        'Surcharge
        '
        Me.Surcharge.Location = New System.Drawing.Point(133, 79)
        Me.Surcharge.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Surcharge.MaxLength = 50
        Me.Surcharge.Name = "Surcharge"
        Me.Surcharge.Size = New System.Drawing.Size(57, 22)
        Me.Surcharge.TabIndex = 37
        Me.Surcharge.Tag = "SingleField"
        Me.Surcharge.Visible = False
        '
        'CardTypeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(310, 158)
        Me.Controls.Add(Me.Surcharge)
        Me.Controls.Add(Me.IsSystem)
        Me.Controls.Add(Me.IsHidden)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ShowSurcharge)
        Me.Controls.Add(Me.CardTypeID)
        Me.Controls.Add(Me.CardType)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CardTypeForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Card type"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CardTypeID As TextBox
    Friend WithEvents CardType As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents IsSystem As CheckBox
    Friend WithEvents IsHidden As CheckBox
    Friend WithEvents Label5 As Label
    Friend WithEvents ShowSurcharge As TextBox
    Friend WithEvents Surcharge As TextBox
End Class
