<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class JobPrintForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(JobPrintForm))
        Me.PrintAttachments = New System.Windows.Forms.CheckBox()
        Me.PrintOption1 = New System.Windows.Forms.RadioButton()
        Me.PrintOption0 = New System.Windows.Forms.RadioButton()
        Me.HideFP = New System.Windows.Forms.CheckBox()
        Me.FirstPageCheck = New System.Windows.Forms.CheckBox()
        Me.PrintInvoiceBut = New System.Windows.Forms.Button()
        Me.PrintJobCardBut = New System.Windows.Forms.Button()
        Me.PrintWorkOrderBut = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'PrintAttachments
        '
        Me.PrintAttachments.AutoSize = True
        Me.PrintAttachments.Location = New System.Drawing.Point(111, 23)
        Me.PrintAttachments.Name = "PrintAttachments"
        Me.PrintAttachments.Size = New System.Drawing.Size(106, 18)
        Me.PrintAttachments.TabIndex = 204
        Me.PrintAttachments.Text = "Print checklists"
        Me.PrintAttachments.UseVisualStyleBackColor = True
        '
        'PrintOption1
        '
        Me.PrintOption1.AutoSize = True
        Me.PrintOption1.Location = New System.Drawing.Point(30, 55)
        Me.PrintOption1.Name = "PrintOption1"
        Me.PrintOption1.Size = New System.Drawing.Size(50, 18)
        Me.PrintOption1.TabIndex = 203
        Me.PrintOption1.TabStop = True
        Me.PrintOption1.Text = "Print"
        Me.PrintOption1.UseVisualStyleBackColor = True
        '
        'PrintOption0
        '
        Me.PrintOption0.AutoSize = True
        Me.PrintOption0.Checked = True
        Me.PrintOption0.Location = New System.Drawing.Point(30, 22)
        Me.PrintOption0.Name = "PrintOption0"
        Me.PrintOption0.Size = New System.Drawing.Size(61, 18)
        Me.PrintOption0.TabIndex = 202
        Me.PrintOption0.TabStop = True
        Me.PrintOption0.Text = "Display"
        Me.PrintOption0.UseVisualStyleBackColor = True
        '
        'HideFP
        '
        Me.HideFP.AutoSize = True
        Me.HideFP.Location = New System.Drawing.Point(111, 56)
        Me.HideFP.Name = "HideFP"
        Me.HideFP.Size = New System.Drawing.Size(141, 18)
        Me.HideFP.TabIndex = 201
        Me.HideFP.Text = "Hide fixed price parts"
        Me.HideFP.UseVisualStyleBackColor = True
        '
        'FirstPageCheck
        '
        Me.FirstPageCheck.AutoSize = True
        Me.FirstPageCheck.Location = New System.Drawing.Point(90, 181)
        Me.FirstPageCheck.Name = "FirstPageCheck"
        Me.FirstPageCheck.Size = New System.Drawing.Size(105, 18)
        Me.FirstPageCheck.TabIndex = 205
        Me.FirstPageCheck.Text = "First page only"
        Me.FirstPageCheck.UseVisualStyleBackColor = True
        '
        'PrintInvoiceBut
        '
        Me.PrintInvoiceBut.Location = New System.Drawing.Point(40, 95)
        Me.PrintInvoiceBut.Name = "PrintInvoiceBut"
        Me.PrintInvoiceBut.Size = New System.Drawing.Size(200, 30)
        Me.PrintInvoiceBut.TabIndex = 206
        Me.PrintInvoiceBut.Text = "Invoice"
        Me.PrintInvoiceBut.UseVisualStyleBackColor = True
        '
        'PrintJobCardBut
        '
        Me.PrintJobCardBut.Location = New System.Drawing.Point(40, 145)
        Me.PrintJobCardBut.Name = "PrintJobCardBut"
        Me.PrintJobCardBut.Size = New System.Drawing.Size(200, 30)
        Me.PrintJobCardBut.TabIndex = 207
        Me.PrintJobCardBut.Text = "Job card"
        Me.PrintJobCardBut.UseVisualStyleBackColor = True
        '
        'PrintWorkOrderBut
        '
        Me.PrintWorkOrderBut.Location = New System.Drawing.Point(40, 217)
        Me.PrintWorkOrderBut.Name = "PrintWorkOrderBut"
        Me.PrintWorkOrderBut.Size = New System.Drawing.Size(200, 30)
        Me.PrintWorkOrderBut.TabIndex = 208
        Me.PrintWorkOrderBut.Text = "Work order"
        Me.PrintWorkOrderBut.UseVisualStyleBackColor = True
        '
        'JobPrintForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(281, 277)
        Me.Controls.Add(Me.PrintWorkOrderBut)
        Me.Controls.Add(Me.PrintJobCardBut)
        Me.Controls.Add(Me.PrintInvoiceBut)
        Me.Controls.Add(Me.FirstPageCheck)
        Me.Controls.Add(Me.PrintAttachments)
        Me.Controls.Add(Me.PrintOption1)
        Me.Controls.Add(Me.PrintOption0)
        Me.Controls.Add(Me.HideFP)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "JobPrintForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Job printouts"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PrintAttachments As System.Windows.Forms.CheckBox
    Friend WithEvents PrintOption1 As System.Windows.Forms.RadioButton
    Friend WithEvents PrintOption0 As System.Windows.Forms.RadioButton
    Friend WithEvents HideFP As System.Windows.Forms.CheckBox
    Friend WithEvents FirstPageCheck As System.Windows.Forms.CheckBox
    Friend WithEvents PrintInvoiceBut As System.Windows.Forms.Button
    Friend WithEvents PrintJobCardBut As Button
    Friend WithEvents PrintWorkOrderBut As Button
End Class
