<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DayNoteForm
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
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(DayNoteForm))
        Me.DiaryDayBox = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Blocked = New System.Windows.Forms.CheckBox()
        Me.DayNote = New System.Windows.Forms.TextBox()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'DiaryDayBox
        '
        Me.DiaryDayBox.Location = New System.Drawing.Point(66, 19)
        Me.DiaryDayBox.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DiaryDayBox.MaxLength = 100
        Me.DiaryDayBox.Name = "DiaryDayBox"
        Me.DiaryDayBox.ReadOnly = True
        Me.DiaryDayBox.Size = New System.Drawing.Size(79, 22)
        Me.DiaryDayBox.TabIndex = 112
        Me.DiaryDayBox.Tag = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 22)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 14)
        Me.Label4.TabIndex = 111
        Me.Label4.Text = "Date"
        '
        'Blocked
        '
        Me.Blocked.AutoSize = True
        Me.Blocked.Location = New System.Drawing.Point(66, 181)
        Me.Blocked.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Blocked.Name = "Blocked"
        Me.Blocked.Size = New System.Drawing.Size(171, 18)
        Me.Blocked.TabIndex = 110
        Me.Blocked.Tag = ""
        Me.Blocked.Text = "Block bookings for this day"
        Me.Blocked.UseVisualStyleBackColor = True
        '
        'DayNote
        '
        Me.DayNote.Location = New System.Drawing.Point(66, 53)
        Me.DayNote.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DayNote.MaxLength = 250
        Me.DayNote.Multiline = True
        Me.DayNote.Name = "DayNote"
        Me.DayNote.Size = New System.Drawing.Size(340, 111)
        Me.DayNote.TabIndex = 109
        Me.DayNote.Tag = ""
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(335, 226)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 63)
        Me.OKBut.TabIndex = 108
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 226)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 63)
        Me.CancelBut.TabIndex = 107
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 56)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 14)
        Me.Label1.TabIndex = 113
        Me.Label1.Text = "Note"
        '
        'DayNoteForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(426, 301)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DiaryDayBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Blocked)
        Me.Controls.Add(Me.DayNote)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DayNoteForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Day note"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DiaryDayBox As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Blocked As CheckBox
    Friend WithEvents DayNote As TextBox
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents Label1 As Label
End Class
