<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class MyACMsgTypeForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MyACMsgTypeForm))
        WorkBut = New Button()
        MessageBut = New Button()
        InvoiceBut = New Button()
        LogBut = New Button()
        SuspendLayout()
        ' 
        ' WorkBut
        ' 
        WorkBut.DialogResult = DialogResult.Abort
        WorkBut.Location = New Point(12, 12)
        WorkBut.Name = "WorkBut"
        WorkBut.Size = New Size(180, 30)
        WorkBut.TabIndex = 0
        WorkBut.Tag = "Abort"
        WorkBut.Text = "Notify work commenced"
        WorkBut.UseVisualStyleBackColor = True
        ' 
        ' MessageBut
        ' 
        MessageBut.DialogResult = DialogResult.Yes
        MessageBut.Location = New Point(12, 57)
        MessageBut.Name = "MessageBut"
        MessageBut.Size = New Size(180, 30)
        MessageBut.TabIndex = 1
        MessageBut.Tag = "Continue"
        MessageBut.Text = "Send custom message"
        MessageBut.UseVisualStyleBackColor = True
        ' 
        ' InvoiceBut
        ' 
        InvoiceBut.DialogResult = DialogResult.Ignore
        InvoiceBut.Location = New Point(12, 102)
        InvoiceBut.Name = "InvoiceBut"
        InvoiceBut.Size = New Size(180, 30)
        InvoiceBut.TabIndex = 2
        InvoiceBut.Tag = "Ignore"
        InvoiceBut.Text = "Send invoice"
        InvoiceBut.UseVisualStyleBackColor = True
        ' 
        ' LogBut
        ' 
        LogBut.DialogResult = DialogResult.Retry
        LogBut.Location = New Point(12, 147)
        LogBut.Name = "LogBut"
        LogBut.Size = New Size(180, 30)
        LogBut.TabIndex = 3
        LogBut.Tag = "Retry"
        LogBut.Text = "View messages"
        LogBut.UseVisualStyleBackColor = True
        ' 
        ' MyACMsgTypeForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(205, 192)
        Controls.Add(LogBut)
        Controls.Add(InvoiceBut)
        Controls.Add(MessageBut)
        Controls.Add(WorkBut)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MaximizeBox = False
        MinimizeBox = False
        Name = "MyACMsgTypeForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Select MyAC message"
        ResumeLayout(False)
    End Sub

    Friend WithEvents WorkBut As Button
    Friend WithEvents MessageBut As Button
    Friend WithEvents InvoiceBut As Button
    Friend WithEvents LogBut As Button
End Class
