Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PromotionDetailsForm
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

    'Required by the Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PromotionDetailsForm))
        IsHidden = New CheckBox()
        PromotionID = New TextBox()
        Code = New TextBox()
        Label2 = New Label()
        Promotion = New TextBox()
        Label1 = New Label()
        OKBut = New Button()
        CancelBut = New Button()
        StartDateBut = New Button()
        Label25 = New Label()
        StartDate = New TextBox()
        EndDateBut = New Button()
        Label3 = New Label()
        EndDate = New TextBox()
        IsSystem = New CheckBox()
        SuspendLayout()
        ' 
        ' IsHidden
        ' 
        IsHidden.AutoSize = True
        IsHidden.Location = New System.Drawing.Point(297, 44)
        IsHidden.Margin = New Padding(4, 3, 4, 3)
        IsHidden.Name = "IsHidden"
        IsHidden.Size = New System.Drawing.Size(69, 18)
        IsHidden.TabIndex = 33
        IsHidden.Tag = "CheckField"
        IsHidden.Text = "Inactive"
        IsHidden.UseVisualStyleBackColor = True
        ' 
        ' PromotionID
        ' 
        PromotionID.Location = New System.Drawing.Point(162, -4)
        PromotionID.Margin = New Padding(4, 3, 4, 3)
        PromotionID.MaxLength = 100
        PromotionID.Name = "PromotionID"
        PromotionID.Size = New System.Drawing.Size(62, 22)
        PromotionID.TabIndex = 32
        PromotionID.Tag = "AutoField"
        PromotionID.Visible = False
        ' 
        ' Code
        ' 
        Code.Location = New System.Drawing.Point(88, 42)
        Code.Margin = New Padding(4, 3, 4, 3)
        Code.MaxLength = 50
        Code.Name = "Code"
        Code.Size = New System.Drawing.Size(136, 22)
        Code.TabIndex = 31
        Code.Tag = "TextField"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New System.Drawing.Point(16, 45)
        Label2.Margin = New Padding(4, 0, 4, 0)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(35, 14)
        Label2.TabIndex = 30
        Label2.Text = "Code"
        ' 
        ' Promotion
        ' 
        Promotion.Location = New System.Drawing.Point(88, 13)
        Promotion.Margin = New Padding(4, 3, 4, 3)
        Promotion.MaxLength = 100
        Promotion.Name = "Promotion"
        Promotion.Size = New System.Drawing.Size(278, 22)
        Promotion.TabIndex = 29
        Promotion.Tag = "TextField"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New System.Drawing.Point(16, 16)
        Label1.Margin = New Padding(4, 0, 4, 0)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(63, 14)
        Label1.TabIndex = 28
        Label1.Text = "Promotion"
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New System.Drawing.Point(288, 122)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New System.Drawing.Size(78, 67)
        OKBut.TabIndex = 27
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
        CancelBut.Location = New System.Drawing.Point(13, 122)
        CancelBut.Margin = New Padding(4, 3, 4, 3)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New System.Drawing.Size(78, 67)
        CancelBut.TabIndex = 26
        CancelBut.TabStop = False
        CancelBut.Text = "Cancel"
        CancelBut.TextAlign = ContentAlignment.BottomCenter
        CancelBut.TextImageRelation = TextImageRelation.ImageAboveText
        CancelBut.UseMnemonic = False
        CancelBut.UseVisualStyleBackColor = True
        ' 
        ' StartDateBut
        ' 
        StartDateBut.Location = New System.Drawing.Point(170, 71)
        StartDateBut.Name = "StartDateBut"
        StartDateBut.Size = New System.Drawing.Size(16, 24)
        StartDateBut.TabIndex = 85
        StartDateBut.UseVisualStyleBackColor = True
        ' 
        ' Label25
        ' 
        Label25.Location = New System.Drawing.Point(16, 75)
        Label25.Margin = New Padding(5)
        Label25.Name = "Label25"
        Label25.Size = New System.Drawing.Size(63, 14)
        Label25.TabIndex = 84
        Label25.Text = "Starts"
        Label25.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' StartDate
        ' 
        StartDate.Location = New System.Drawing.Point(88, 72)
        StartDate.Margin = New Padding(5)
        StartDate.MaxLength = 100
        StartDate.Name = "StartDate"
        StartDate.Size = New System.Drawing.Size(82, 22)
        StartDate.TabIndex = 83
        StartDate.Tag = "DateField"
        ' 
        ' EndDateBut
        ' 
        EndDateBut.Location = New System.Drawing.Point(351, 72)
        EndDateBut.Name = "EndDateBut"
        EndDateBut.Size = New System.Drawing.Size(16, 24)
        EndDateBut.TabIndex = 88
        EndDateBut.UseVisualStyleBackColor = True
        ' 
        ' Label3
        ' 
        Label3.Location = New System.Drawing.Point(200, 76)
        Label3.Margin = New Padding(5)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(63, 14)
        Label3.TabIndex = 87
        Label3.Text = "Ends"
        Label3.TextAlign = ContentAlignment.TopRight
        ' 
        ' EndDate
        ' 
        EndDate.Location = New System.Drawing.Point(269, 73)
        EndDate.Margin = New Padding(5)
        EndDate.MaxLength = 100
        EndDate.Name = "EndDate"
        EndDate.Size = New System.Drawing.Size(82, 22)
        EndDate.TabIndex = 86
        EndDate.Tag = "DateField"
        ' 
        ' IsSystem
        ' 
        IsSystem.AutoSize = True
        IsSystem.Location = New System.Drawing.Point(269, -4)
        IsSystem.Margin = New Padding(4, 3, 4, 3)
        IsSystem.Name = "IsSystem"
        IsSystem.Size = New System.Drawing.Size(66, 18)
        IsSystem.TabIndex = 89
        IsSystem.Tag = "CheckField"
        IsSystem.Text = "System"
        IsSystem.UseVisualStyleBackColor = True
        IsSystem.Visible = False
        ' 
        ' PromotionDetailsForm
        ' 
        AutoScaleDimensions = New System.Drawing.SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New System.Drawing.Size(379, 201)
        Controls.Add(IsSystem)
        Controls.Add(EndDateBut)
        Controls.Add(Label3)
        Controls.Add(EndDate)
        Controls.Add(StartDateBut)
        Controls.Add(Label25)
        Controls.Add(StartDate)
        Controls.Add(IsHidden)
        Controls.Add(PromotionID)
        Controls.Add(Code)
        Controls.Add(Label2)
        Controls.Add(Promotion)
        Controls.Add(Label1)
        Controls.Add(OKBut)
        Controls.Add(CancelBut)
        Font = New System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "PromotionDetailsForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Promotion details"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents IsHidden As CheckBox
    Friend WithEvents PromotionID As TextBox
    Friend WithEvents Code As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Promotion As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents StartDateBut As Button
    Friend WithEvents Label25 As Label
    Friend WithEvents StartDate As TextBox
    Friend WithEvents EndDateBut As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents EndDate As TextBox
    Friend WithEvents IsSystem As CheckBox
End Class
