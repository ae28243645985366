<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ClientDiscountForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ClientDiscountForm))
        Me.DiscBox = New System.Windows.Forms.Panel()
        Me.DiscDoneBut = New System.Windows.Forms.Button()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.LNote = New System.Windows.Forms.TextBox()
        Me.LDisc = New System.Windows.Forms.TextBox()
        Me.PNote = New System.Windows.Forms.TextBox()
        Me.PDisc = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.PLNote = New System.Windows.Forms.TextBox()
        Me.PLDisc = New System.Windows.Forms.TextBox()
        Me.DiscBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'DiscBox
        '
        Me.DiscBox.BackColor = System.Drawing.Color.Transparent
        Me.DiscBox.Controls.Add(Me.DiscDoneBut)
        Me.DiscBox.Controls.Add(Me.Label45)
        Me.DiscBox.Controls.Add(Me.Label44)
        Me.DiscBox.Controls.Add(Me.Label43)
        Me.DiscBox.Controls.Add(Me.LNote)
        Me.DiscBox.Controls.Add(Me.LDisc)
        Me.DiscBox.Controls.Add(Me.PNote)
        Me.DiscBox.Controls.Add(Me.PDisc)
        Me.DiscBox.Controls.Add(Me.Label42)
        Me.DiscBox.Controls.Add(Me.Label41)
        Me.DiscBox.Controls.Add(Me.Label40)
        Me.DiscBox.Controls.Add(Me.PLNote)
        Me.DiscBox.Controls.Add(Me.PLDisc)
        Me.DiscBox.Location = New System.Drawing.Point(3, 4)
        Me.DiscBox.Name = "DiscBox"
        Me.DiscBox.Size = New System.Drawing.Size(362, 169)
        Me.DiscBox.TabIndex = 57
        '
        'DiscDoneBut
        '
        Me.DiscDoneBut.Image = CType(resources.GetObject("DiscDoneBut.Image"), System.Drawing.Image)
        Me.DiscDoneBut.Location = New System.Drawing.Point(134, 129)
        Me.DiscDoneBut.Name = "DiscDoneBut"
        Me.DiscDoneBut.Size = New System.Drawing.Size(90, 30)
        Me.DiscDoneBut.TabIndex = 67
        Me.DiscDoneBut.Text = "Done"
        Me.DiscDoneBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.DiscDoneBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.DiscDoneBut.UseVisualStyleBackColor = True
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(184, 5)
        Me.Label45.Margin = New System.Windows.Forms.Padding(5)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(54, 14)
        Me.Label45.TabIndex = 66
        Me.Label45.Text = "Notation"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label45.UseMnemonic = False
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(105, 5)
        Me.Label44.Margin = New System.Windows.Forms.Padding(5)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(70, 14)
        Me.Label44.TabIndex = 65
        Me.Label44.Text = "% Discount"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label44.UseMnemonic = False
        '
        'Label43
        '
        Me.Label43.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label43.Location = New System.Drawing.Point(18, 57)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(330, 1)
        Me.Label43.TabIndex = 64
        '
        'LNote
        '
        Me.LNote.Location = New System.Drawing.Point(184, 99)
        Me.LNote.Margin = New System.Windows.Forms.Padding(5)
        Me.LNote.MaxLength = 50
        Me.LNote.Name = "LNote"
        Me.LNote.Size = New System.Drawing.Size(164, 22)
        Me.LNote.TabIndex = 63
        Me.LNote.Tag = ""
        '
        'LDisc
        '
        Me.LDisc.Location = New System.Drawing.Point(110, 99)
        Me.LDisc.Margin = New System.Windows.Forms.Padding(5)
        Me.LDisc.MaxLength = 100
        Me.LDisc.Name = "LDisc"
        Me.LDisc.Size = New System.Drawing.Size(64, 22)
        Me.LDisc.TabIndex = 62
        Me.LDisc.Tag = ""
        '
        'PNote
        '
        Me.PNote.Location = New System.Drawing.Point(184, 67)
        Me.PNote.Margin = New System.Windows.Forms.Padding(5)
        Me.PNote.MaxLength = 50
        Me.PNote.Name = "PNote"
        Me.PNote.Size = New System.Drawing.Size(164, 22)
        Me.PNote.TabIndex = 61
        Me.PNote.Tag = ""
        '
        'PDisc
        '
        Me.PDisc.Location = New System.Drawing.Point(110, 67)
        Me.PDisc.Margin = New System.Windows.Forms.Padding(5)
        Me.PDisc.MaxLength = 100
        Me.PDisc.Name = "PDisc"
        Me.PDisc.Size = New System.Drawing.Size(64, 22)
        Me.PDisc.TabIndex = 60
        Me.PDisc.Tag = ""
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(15, 102)
        Me.Label42.Margin = New System.Windows.Forms.Padding(5)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(44, 14)
        Me.Label42.TabIndex = 59
        Me.Label42.Text = "Labour"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label42.UseMnemonic = False
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(15, 70)
        Me.Label41.Margin = New System.Windows.Forms.Padding(5)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(34, 14)
        Me.Label41.TabIndex = 58
        Me.Label41.Text = "Parts"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label41.UseMnemonic = False
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(15, 29)
        Me.Label40.Margin = New System.Windows.Forms.Padding(5)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(87, 14)
        Me.Label40.TabIndex = 57
        Me.Label40.Text = "Parts & Labour"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label40.UseMnemonic = False
        '
        'PLNote
        '
        Me.PLNote.Location = New System.Drawing.Point(184, 26)
        Me.PLNote.Margin = New System.Windows.Forms.Padding(5)
        Me.PLNote.MaxLength = 50
        Me.PLNote.Name = "PLNote"
        Me.PLNote.Size = New System.Drawing.Size(164, 22)
        Me.PLNote.TabIndex = 56
        Me.PLNote.Tag = ""
        '
        'PLDisc
        '
        Me.PLDisc.Location = New System.Drawing.Point(110, 26)
        Me.PLDisc.Margin = New System.Windows.Forms.Padding(5)
        Me.PLDisc.MaxLength = 100
        Me.PLDisc.Name = "PLDisc"
        Me.PLDisc.Size = New System.Drawing.Size(64, 22)
        Me.PLDisc.TabIndex = 55
        Me.PLDisc.Tag = ""
        '
        'ClientDiscountForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(368, 176)
        Me.Controls.Add(Me.DiscBox)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ClientDiscountForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Client discount"
        Me.DiscBox.ResumeLayout(False)
        Me.DiscBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DiscBox As Panel
    Friend WithEvents DiscDoneBut As Button
    Friend WithEvents Label45 As Label
    Friend WithEvents Label44 As Label
    Friend WithEvents Label43 As Label
    Friend WithEvents LNote As TextBox
    Friend WithEvents LDisc As TextBox
    Friend WithEvents PNote As TextBox
    Friend WithEvents PDisc As TextBox
    Friend WithEvents Label42 As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents PLNote As TextBox
    Friend WithEvents PLDisc As TextBox
End Class
