<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class EEEBaseForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EEEBaseForm))
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.CustomInvoicesCheck = New System.Windows.Forms.CheckBox()
        Me.CustomStatementsCheck = New System.Windows.Forms.CheckBox()
        Me.CustomEstimatesCheck = New System.Windows.Forms.CheckBox()
        Me.CustomSummariesCheck = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.SummariesBut = New System.Windows.Forms.Button()
        Me.EstimatesBut = New System.Windows.Forms.Button()
        Me.StatementsBut = New System.Windows.Forms.Button()
        Me.InvoicesBut = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(141, 149)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 9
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 149)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 8
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'CustomInvoicesCheck
        '
        Me.CustomInvoicesCheck.AutoSize = True
        Me.CustomInvoicesCheck.Location = New System.Drawing.Point(17, 21)
        Me.CustomInvoicesCheck.Name = "CustomInvoicesCheck"
        Me.CustomInvoicesCheck.Size = New System.Drawing.Size(70, 18)
        Me.CustomInvoicesCheck.TabIndex = 10
        Me.CustomInvoicesCheck.Text = "Invoices"
        Me.CustomInvoicesCheck.UseVisualStyleBackColor = True
        '
        'CustomStatementsCheck
        '
        Me.CustomStatementsCheck.AutoSize = True
        Me.CustomStatementsCheck.Location = New System.Drawing.Point(17, 45)
        Me.CustomStatementsCheck.Name = "CustomStatementsCheck"
        Me.CustomStatementsCheck.Size = New System.Drawing.Size(90, 18)
        Me.CustomStatementsCheck.TabIndex = 11
        Me.CustomStatementsCheck.Text = "Statements"
        Me.CustomStatementsCheck.UseVisualStyleBackColor = True
        '
        'CustomEstimatesCheck
        '
        Me.CustomEstimatesCheck.AutoSize = True
        Me.CustomEstimatesCheck.Location = New System.Drawing.Point(17, 69)
        Me.CustomEstimatesCheck.Name = "CustomEstimatesCheck"
        Me.CustomEstimatesCheck.Size = New System.Drawing.Size(78, 18)
        Me.CustomEstimatesCheck.TabIndex = 12
        Me.CustomEstimatesCheck.Text = "Estimates"
        Me.CustomEstimatesCheck.UseVisualStyleBackColor = True
        '
        'CustomSummariesCheck
        '
        Me.CustomSummariesCheck.AutoSize = True
        Me.CustomSummariesCheck.Location = New System.Drawing.Point(17, 93)
        Me.CustomSummariesCheck.Name = "CustomSummariesCheck"
        Me.CustomSummariesCheck.Size = New System.Drawing.Size(84, 18)
        Me.CustomSummariesCheck.TabIndex = 13
        Me.CustomSummariesCheck.Text = "Summaries"
        Me.CustomSummariesCheck.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.SummariesBut)
        Me.GroupBox1.Controls.Add(Me.EstimatesBut)
        Me.GroupBox1.Controls.Add(Me.StatementsBut)
        Me.GroupBox1.Controls.Add(Me.InvoicesBut)
        Me.GroupBox1.Controls.Add(Me.CustomSummariesCheck)
        Me.GroupBox1.Controls.Add(Me.CustomEstimatesCheck)
        Me.GroupBox1.Controls.Add(Me.CustomStatementsCheck)
        Me.GroupBox1.Controls.Add(Me.CustomInvoicesCheck)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(205, 126)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Custom emails"
        '
        'SummariesBut
        '
        Me.SummariesBut.Location = New System.Drawing.Point(141, 88)
        Me.SummariesBut.Name = "SummariesBut"
        Me.SummariesBut.Size = New System.Drawing.Size(45, 25)
        Me.SummariesBut.TabIndex = 17
        Me.SummariesBut.Text = "..."
        Me.SummariesBut.UseVisualStyleBackColor = True
        '
        'EstimatesBut
        '
        Me.EstimatesBut.Location = New System.Drawing.Point(141, 64)
        Me.EstimatesBut.Name = "EstimatesBut"
        Me.EstimatesBut.Size = New System.Drawing.Size(45, 25)
        Me.EstimatesBut.TabIndex = 16
        Me.EstimatesBut.Text = "..."
        Me.EstimatesBut.UseVisualStyleBackColor = True
        '
        'StatementsBut
        '
        Me.StatementsBut.Location = New System.Drawing.Point(141, 40)
        Me.StatementsBut.Name = "StatementsBut"
        Me.StatementsBut.Size = New System.Drawing.Size(45, 25)
        Me.StatementsBut.TabIndex = 15
        Me.StatementsBut.Text = "..."
        Me.StatementsBut.UseVisualStyleBackColor = True
        '
        'InvoicesBut
        '
        Me.InvoicesBut.Location = New System.Drawing.Point(141, 16)
        Me.InvoicesBut.Name = "InvoicesBut"
        Me.InvoicesBut.Size = New System.Drawing.Size(45, 25)
        Me.InvoicesBut.TabIndex = 14
        Me.InvoicesBut.Text = "..."
        Me.InvoicesBut.UseVisualStyleBackColor = True
        '
        'EEEBaseForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(232, 228)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EEEBaseForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Custom emails"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OKBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents CustomInvoicesCheck As System.Windows.Forms.CheckBox
    Friend WithEvents CustomStatementsCheck As System.Windows.Forms.CheckBox
    Friend WithEvents CustomEstimatesCheck As System.Windows.Forms.CheckBox
    Friend WithEvents CustomSummariesCheck As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents InvoicesBut As System.Windows.Forms.Button
    Friend WithEvents SummariesBut As System.Windows.Forms.Button
    Friend WithEvents EstimatesBut As System.Windows.Forms.Button
    Friend WithEvents StatementsBut As System.Windows.Forms.Button
End Class
