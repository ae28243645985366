<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class BookingCommentsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BookingCommentsForm))
        Me.HaveComments = New System.Windows.Forms.TextBox()
        Me.JobID = New System.Windows.Forms.TextBox()
        Me.Comments = New System.Windows.Forms.TextBox()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.SpecialFlag = New System.Windows.Forms.TextBox()
        Me.CloseCheck = New System.Windows.Forms.CheckBox()
        Me.HoldCheck = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'HaveComments
        '
        Me.HaveComments.Location = New System.Drawing.Point(159, 285)
        Me.HaveComments.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.HaveComments.MaxLength = 100
        Me.HaveComments.Name = "HaveComments"
        Me.HaveComments.Size = New System.Drawing.Size(62, 22)
        Me.HaveComments.TabIndex = 226
        Me.HaveComments.Tag = "NumberField"
        Me.HaveComments.Visible = False
        '
        'JobID
        '
        Me.JobID.Location = New System.Drawing.Point(159, 257)
        Me.JobID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.JobID.MaxLength = 100
        Me.JobID.Name = "JobID"
        Me.JobID.Size = New System.Drawing.Size(62, 22)
        Me.JobID.TabIndex = 225
        Me.JobID.Tag = "AutoField"
        Me.JobID.Visible = False
        '
        'Comments
        '
        Me.Comments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Comments.Location = New System.Drawing.Point(12, 12)
        Me.Comments.Multiline = True
        Me.Comments.Name = "Comments"
        Me.Comments.Size = New System.Drawing.Size(448, 199)
        Me.Comments.TabIndex = 222
        Me.Comments.TabStop = False
        Me.Comments.Tag = "TextField"
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(381, 255)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 224
        Me.OKBut.TabStop = False
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        Me.CancelBut.Location = New System.Drawing.Point(13, 255)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 223
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'SpecialFlag
        '
        Me.SpecialFlag.Location = New System.Drawing.Point(159, 313)
        Me.SpecialFlag.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SpecialFlag.MaxLength = 100
        Me.SpecialFlag.Name = "SpecialFlag"
        Me.SpecialFlag.Size = New System.Drawing.Size(62, 22)
        Me.SpecialFlag.TabIndex = 227
        Me.SpecialFlag.Tag = "NumberField"
        Me.SpecialFlag.Visible = False
        '
        'CloseCheck
        '
        Me.CloseCheck.AutoSize = True
        Me.CloseCheck.Location = New System.Drawing.Point(121, 228)
        Me.CloseCheck.Name = "CloseCheck"
        Me.CloseCheck.Size = New System.Drawing.Size(97, 18)
        Me.CloseCheck.TabIndex = 228
        Me.CloseCheck.Text = "To be closed"
        Me.CloseCheck.UseVisualStyleBackColor = True
        '
        'HoldCheck
        '
        Me.HoldCheck.AutoSize = True
        Me.HoldCheck.Location = New System.Drawing.Point(283, 228)
        Me.HoldCheck.Name = "HoldCheck"
        Me.HoldCheck.Size = New System.Drawing.Size(69, 18)
        Me.HoldCheck.TabIndex = 229
        Me.HoldCheck.Text = "On hold"
        Me.HoldCheck.UseVisualStyleBackColor = True
        '
        'BookingCommentsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(472, 334)
        Me.Controls.Add(Me.HoldCheck)
        Me.Controls.Add(Me.CloseCheck)
        Me.Controls.Add(Me.SpecialFlag)
        Me.Controls.Add(Me.HaveComments)
        Me.Controls.Add(Me.JobID)
        Me.Controls.Add(Me.Comments)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BookingCommentsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Booking comments"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents HaveComments As System.Windows.Forms.TextBox
    Friend WithEvents JobID As System.Windows.Forms.TextBox
    Friend WithEvents Comments As System.Windows.Forms.TextBox
    Friend WithEvents OKBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents SpecialFlag As System.Windows.Forms.TextBox
    Friend WithEvents CloseCheck As System.Windows.Forms.CheckBox
    Friend WithEvents HoldCheck As System.Windows.Forms.CheckBox
End Class
