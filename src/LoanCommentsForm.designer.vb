<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class LoanCommentsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LoanCommentsForm))
        HaveComments = New Windows.Forms.TextBox()
        Comments = New Windows.Forms.TextBox()
        LoanID = New Windows.Forms.TextBox()
        OKBut = New Windows.Forms.Button()
        CancelBut = New Windows.Forms.Button()
        SuspendLayout()
        ' 
        ' HaveComments
        ' 
        HaveComments.Location = New Drawing.Point(235, 185)
        HaveComments.Margin = New Windows.Forms.Padding(5)
        HaveComments.MaxLength = 100
        HaveComments.Name = "HaveComments"
        HaveComments.Size = New Drawing.Size(99, 22)
        HaveComments.TabIndex = 34
        HaveComments.Tag = "NumberField"
        HaveComments.Text = "HaveComments"
        HaveComments.Visible = False
        ' 
        ' Comments
        ' 
        Comments.Anchor = CType(((Windows.Forms.AnchorStyles.Top Or Windows.Forms.AnchorStyles.Bottom) Or Windows.Forms.AnchorStyles.Left) Or Windows.Forms.AnchorStyles.Right, Windows.Forms.AnchorStyles)
        Comments.Location = New Drawing.Point(12, 12)
        Comments.Multiline = True
        Comments.Name = "Comments"
        Comments.ScrollBars = Windows.Forms.ScrollBars.Vertical
        Comments.Size = New Drawing.Size(480, 135)
        Comments.TabIndex = 28
        Comments.TabStop = False
        Comments.Tag = "TextField"
        ' 
        ' LoanID
        ' 
        LoanID.Location = New Drawing.Point(154, 185)
        LoanID.Margin = New Windows.Forms.Padding(5)
        LoanID.MaxLength = 100
        LoanID.Name = "LoanID"
        LoanID.Size = New Drawing.Size(75, 22)
        LoanID.TabIndex = 33
        LoanID.Tag = "AutoField"
        LoanID.Text = "LoanID"
        LoanID.Visible = False
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = Windows.Forms.AnchorStyles.Bottom Or Windows.Forms.AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Drawing.Image)
        OKBut.Location = New Drawing.Point(415, 165)
        OKBut.Margin = New Windows.Forms.Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Drawing.Size(78, 67)
        OKBut.TabIndex = 30
        OKBut.TabStop = False
        OKBut.Text = "OK"
        OKBut.TextAlign = Drawing.ContentAlignment.MiddleCenter
        OKBut.TextImageRelation = Windows.Forms.TextImageRelation.ImageAboveText
        OKBut.UseMnemonic = False
        OKBut.UseVisualStyleBackColor = True
        ' 
        ' CancelBut
        ' 
        CancelBut.Anchor = Windows.Forms.AnchorStyles.Bottom Or Windows.Forms.AnchorStyles.Left
        CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), Drawing.Image)
        CancelBut.Location = New Drawing.Point(13, 165)
        CancelBut.Margin = New Windows.Forms.Padding(4, 3, 4, 3)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New Drawing.Size(78, 67)
        CancelBut.TabIndex = 29
        CancelBut.TabStop = False
        CancelBut.Text = "Cancel"
        CancelBut.TextAlign = Drawing.ContentAlignment.MiddleCenter
        CancelBut.TextImageRelation = Windows.Forms.TextImageRelation.ImageAboveText
        CancelBut.UseMnemonic = False
        CancelBut.UseVisualStyleBackColor = True
        ' 
        ' LoanCommentsForm
        ' 
        AutoScaleDimensions = New Drawing.SizeF(7F, 14F)
        AutoScaleMode = Windows.Forms.AutoScaleMode.Font
        ClientSize = New Drawing.Size(506, 244)
        Controls.Add(HaveComments)
        Controls.Add(Comments)
        Controls.Add(LoanID)
        Controls.Add(OKBut)
        Controls.Add(CancelBut)
        Font = New Drawing.Font("Tahoma", 9F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(0))
        FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Drawing.Icon)
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "LoanCommentsForm"
        StartPosition = Windows.Forms.FormStartPosition.CenterScreen
        Text = "Loan car comments"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents HaveComments As Windows.Forms.TextBox
    Friend WithEvents Comments As Windows.Forms.TextBox
    Friend WithEvents LoanID As Windows.Forms.TextBox
    Friend WithEvents OKBut As Windows.Forms.Button
    Friend WithEvents CancelBut As Windows.Forms.Button
End Class
