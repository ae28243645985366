<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EmployeeCommentsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EmployeeCommentsForm))
        HaveComments = New TextBox()
        Notes = New TextBox()
        EmployeeID = New TextBox()
        Employee = New TextBox()
        Label1 = New Label()
        OKBut = New Button()
        CancelBut = New Button()
        SuspendLayout()
        ' 
        ' HaveComments
        ' 
        HaveComments.Location = New Point(403, 9)
        HaveComments.Margin = New Padding(5)
        HaveComments.MaxLength = 100
        HaveComments.Name = "HaveComments"
        HaveComments.Size = New Size(99, 22)
        HaveComments.TabIndex = 34
        HaveComments.Tag = "NumberField"
        HaveComments.Text = "HaveComments"
        HaveComments.Visible = False
        ' 
        ' Notes
        ' 
        Notes.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Notes.Location = New Point(13, 39)
        Notes.Multiline = True
        Notes.Name = "Notes"
        Notes.ScrollBars = ScrollBars.Vertical
        Notes.Size = New Size(480, 154)
        Notes.TabIndex = 28
        Notes.TabStop = False
        Notes.Tag = "TextField"
        ' 
        ' EmployeeID
        ' 
        EmployeeID.Location = New Point(322, 9)
        EmployeeID.Margin = New Padding(5)
        EmployeeID.MaxLength = 100
        EmployeeID.Name = "EmployeeID"
        EmployeeID.Size = New Size(75, 22)
        EmployeeID.TabIndex = 33
        EmployeeID.Tag = "AutoField"
        EmployeeID.Text = "EmployeeID"
        EmployeeID.Visible = False
        ' 
        ' Employee
        ' 
        Employee.Location = New Point(85, 9)
        Employee.Margin = New Padding(5)
        Employee.MaxLength = 100
        Employee.Name = "Employee"
        Employee.ReadOnly = True
        Employee.Size = New Size(227, 22)
        Employee.TabIndex = 32
        Employee.TabStop = False
        Employee.Tag = ""
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(15, 12)
        Label1.Margin = New Padding(5)
        Label1.Name = "Label1"
        Label1.Size = New Size(60, 14)
        Label1.TabIndex = 31
        Label1.Text = "Employee"
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(415, 204)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 30
        OKBut.TabStop = False
        OKBut.Text = "OK"
        OKBut.TextAlign = ContentAlignment.BottomCenter
        OKBut.TextImageRelation = TextImageRelation.ImageAboveText
        OKBut.UseMnemonic = False
        OKBut.UseVisualStyleBackColor = True
        ' 
        ' CancelBut
        ' 
        CancelBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), Image)
        CancelBut.Location = New Point(13, 204)
        CancelBut.Margin = New Padding(4, 3, 4, 3)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New Size(78, 67)
        CancelBut.TabIndex = 29
        CancelBut.TabStop = False
        CancelBut.Text = "Cancel"
        CancelBut.TextAlign = ContentAlignment.BottomCenter
        CancelBut.TextImageRelation = TextImageRelation.ImageAboveText
        CancelBut.UseMnemonic = False
        CancelBut.UseVisualStyleBackColor = True
        ' 
        ' EmployeeCommentsForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(506, 283)
        Controls.Add(HaveComments)
        Controls.Add(Notes)
        Controls.Add(EmployeeID)
        Controls.Add(Employee)
        Controls.Add(Label1)
        Controls.Add(OKBut)
        Controls.Add(CancelBut)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "EmployeeCommentsForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Employee comments"
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents HaveComments As TextBox
    Friend WithEvents Notes As TextBox
    Friend WithEvents EmployeeID As TextBox
    Friend WithEvents Employee As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
End Class
