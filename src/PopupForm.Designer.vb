<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PopupForm
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PopupForm))
        Me.RemindPic = New System.Windows.Forms.PictureBox()
        Me.OverduePic = New System.Windows.Forms.PictureBox()
        Me.WhatLabel = New System.Windows.Forms.Label()
        Me.WhenLabel = New System.Windows.Forms.Label()
        Me.DetailsBut = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SnoozeCombo = New System.Windows.Forms.ComboBox()
        Me.SnoozeBut = New System.Windows.Forms.Button()
        Me.DismissBut = New System.Windows.Forms.Button()
        CType(Me.RemindPic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OverduePic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RemindPic
        '
        Me.RemindPic.Image = CType(resources.GetObject("RemindPic.Image"), System.Drawing.Image)
        Me.RemindPic.Location = New System.Drawing.Point(12, 12)
        Me.RemindPic.Name = "RemindPic"
        Me.RemindPic.Size = New System.Drawing.Size(32, 32)
        Me.RemindPic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.RemindPic.TabIndex = 0
        Me.RemindPic.TabStop = False
        '
        'OverduePic
        '
        Me.OverduePic.Image = CType(resources.GetObject("OverduePic.Image"), System.Drawing.Image)
        Me.OverduePic.Location = New System.Drawing.Point(12, 50)
        Me.OverduePic.Name = "OverduePic"
        Me.OverduePic.Size = New System.Drawing.Size(32, 32)
        Me.OverduePic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.OverduePic.TabIndex = 1
        Me.OverduePic.TabStop = False
        '
        'WhatLabel
        '
        Me.WhatLabel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WhatLabel.Location = New System.Drawing.Point(59, 12)
        Me.WhatLabel.Name = "WhatLabel"
        Me.WhatLabel.Size = New System.Drawing.Size(399, 32)
        Me.WhatLabel.TabIndex = 2
        Me.WhatLabel.Text = "WhatLabel"
        Me.WhatLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'WhenLabel
        '
        Me.WhenLabel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WhenLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.WhenLabel.Location = New System.Drawing.Point(59, 50)
        Me.WhenLabel.Name = "WhenLabel"
        Me.WhenLabel.Size = New System.Drawing.Size(399, 32)
        Me.WhenLabel.TabIndex = 3
        Me.WhenLabel.Text = "WhenLabel"
        Me.WhenLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DetailsBut
        '
        Me.DetailsBut.Image = CType(resources.GetObject("DetailsBut.Image"), System.Drawing.Image)
        Me.DetailsBut.Location = New System.Drawing.Point(480, 12)
        Me.DetailsBut.Name = "DetailsBut"
        Me.DetailsBut.Size = New System.Drawing.Size(100, 30)
        Me.DetailsBut.TabIndex = 13
        Me.DetailsBut.Text = "Details..."
        Me.DetailsBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.DetailsBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.DetailsBut.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(59, 95)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 17)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Remind again in:"
        '
        'SnoozeCombo
        '
        Me.SnoozeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SnoozeCombo.FormattingEnabled = True
        Me.SnoozeCombo.Location = New System.Drawing.Point(161, 92)
        Me.SnoozeCombo.Name = "SnoozeCombo"
        Me.SnoozeCombo.Size = New System.Drawing.Size(133, 22)
        Me.SnoozeCombo.TabIndex = 15
        '
        'SnoozeBut
        '
        Me.SnoozeBut.Image = CType(resources.GetObject("SnoozeBut.Image"), System.Drawing.Image)
        Me.SnoozeBut.Location = New System.Drawing.Point(302, 87)
        Me.SnoozeBut.Name = "SnoozeBut"
        Me.SnoozeBut.Size = New System.Drawing.Size(100, 30)
        Me.SnoozeBut.TabIndex = 16
        Me.SnoozeBut.Text = "Snooze"
        Me.SnoozeBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SnoozeBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SnoozeBut.UseVisualStyleBackColor = True
        '
        'DismissBut
        '
        Me.DismissBut.Image = CType(resources.GetObject("DismissBut.Image"), System.Drawing.Image)
        Me.DismissBut.Location = New System.Drawing.Point(480, 87)
        Me.DismissBut.Name = "DismissBut"
        Me.DismissBut.Size = New System.Drawing.Size(100, 30)
        Me.DismissBut.TabIndex = 17
        Me.DismissBut.Text = "Dismiss"
        Me.DismissBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.DismissBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.DismissBut.UseVisualStyleBackColor = True
        '
        'PopupForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(592, 131)
        Me.Controls.Add(Me.DismissBut)
        Me.Controls.Add(Me.SnoozeBut)
        Me.Controls.Add(Me.SnoozeCombo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DetailsBut)
        Me.Controls.Add(Me.WhenLabel)
        Me.Controls.Add(Me.WhatLabel)
        Me.Controls.Add(Me.OverduePic)
        Me.Controls.Add(Me.RemindPic)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PopupForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Popup reminder"
        CType(Me.RemindPic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OverduePic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents RemindPic As PictureBox
    Friend WithEvents OverduePic As PictureBox
    Friend WithEvents WhatLabel As Label
    Friend WithEvents WhenLabel As Label
    Friend WithEvents DetailsBut As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents SnoozeCombo As ComboBox
    Friend WithEvents SnoozeBut As Button
    Friend WithEvents DismissBut As Button
End Class
