<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BookPrintForm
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(BookPrintForm))
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.FirstPageCheck = New System.Windows.Forms.CheckBox()
        Me.PrintOption0 = New System.Windows.Forms.RadioButton()
        Me.PrintOption1 = New System.Windows.Forms.RadioButton()
        Me.IncludeCheck = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(178, 139)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 194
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 139)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 193
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'FirstPageCheck
        '
        Me.FirstPageCheck.AutoSize = True
        Me.FirstPageCheck.Location = New System.Drawing.Point(111, 56)
        Me.FirstPageCheck.Name = "FirstPageCheck"
        Me.FirstPageCheck.Size = New System.Drawing.Size(105, 18)
        Me.FirstPageCheck.TabIndex = 195
        Me.FirstPageCheck.Text = "First page only"
        Me.FirstPageCheck.UseVisualStyleBackColor = True
        '
        'PrintOption0
        '
        Me.PrintOption0.AutoSize = True
        Me.PrintOption0.Checked = True
        Me.PrintOption0.Location = New System.Drawing.Point(30, 22)
        Me.PrintOption0.Name = "PrintOption0"
        Me.PrintOption0.Size = New System.Drawing.Size(61, 18)
        Me.PrintOption0.TabIndex = 196
        Me.PrintOption0.TabStop = True
        Me.PrintOption0.Text = "Display"
        Me.PrintOption0.UseVisualStyleBackColor = True
        '
        'PrintOption1
        '
        Me.PrintOption1.AutoSize = True
        Me.PrintOption1.Location = New System.Drawing.Point(30, 55)
        Me.PrintOption1.Name = "PrintOption1"
        Me.PrintOption1.Size = New System.Drawing.Size(50, 18)
        Me.PrintOption1.TabIndex = 197
        Me.PrintOption1.TabStop = True
        Me.PrintOption1.Text = "Print"
        Me.PrintOption1.UseVisualStyleBackColor = True
        '
        'IncludeCheck
        '
        Me.IncludeCheck.AutoSize = True
        Me.IncludeCheck.Location = New System.Drawing.Point(30, 90)
        Me.IncludeCheck.Name = "IncludeCheck"
        Me.IncludeCheck.Size = New System.Drawing.Size(160, 18)
        Me.IncludeCheck.TabIndex = 198
        Me.IncludeCheck.Text = "Include work description"
        Me.IncludeCheck.UseVisualStyleBackColor = True
        '
        'BookPrintForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(269, 218)
        Me.Controls.Add(Me.IncludeCheck)
        Me.Controls.Add(Me.PrintOption1)
        Me.Controls.Add(Me.PrintOption0)
        Me.Controls.Add(Me.FirstPageCheck)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BookPrintForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Booking printout"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents FirstPageCheck As CheckBox
    Friend WithEvents PrintOption0 As RadioButton
    Friend WithEvents PrintOption1 As RadioButton
    Friend WithEvents IncludeCheck As CheckBox
End Class
