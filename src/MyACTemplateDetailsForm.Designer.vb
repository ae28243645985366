<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MyACTemplateDetailsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MyACTemplateDetailsForm))
        Me.MergeFieldBut = New System.Windows.Forms.Button()
        Me.Body = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TemplateID = New System.Windows.Forms.TextBox()
        Me.Title = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.CommType = New System.Windows.Forms.TextBox()
        Me.URL = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.URLTitle = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TheLabel = New System.Windows.Forms.Label()
        Me.AutoCheck = New System.Windows.Forms.CheckBox()
        Me.Days = New System.Windows.Forms.TextBox()
        Me.AutoBox = New System.Windows.Forms.Panel()
        Me.AutoBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'MergeFieldBut
        '
        Me.MergeFieldBut.Image = CType(resources.GetObject("MergeFieldBut.Image"), System.Drawing.Image)
        Me.MergeFieldBut.Location = New System.Drawing.Point(183, 282)
        Me.MergeFieldBut.Name = "MergeFieldBut"
        Me.MergeFieldBut.Size = New System.Drawing.Size(100, 30)
        Me.MergeFieldBut.TabIndex = 128
        Me.MergeFieldBut.Text = "Add field..."
        Me.MergeFieldBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.MergeFieldBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.MergeFieldBut.UseVisualStyleBackColor = True
        '
        'Body
        '
        Me.Body.Location = New System.Drawing.Point(75, 75)
        Me.Body.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Body.MaxLength = 0
        Me.Body.Multiline = True
        Me.Body.Name = "Body"
        Me.Body.Size = New System.Drawing.Size(316, 201)
        Me.Body.TabIndex = 124
        Me.Body.Tag = "TextField"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(17, 78)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 14)
        Me.Label4.TabIndex = 123
        Me.Label4.Text = "Body"
        '
        'TemplateID
        '
        Me.TemplateID.Location = New System.Drawing.Point(250, -8)
        Me.TemplateID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TemplateID.MaxLength = 100
        Me.TemplateID.Name = "TemplateID"
        Me.TemplateID.Size = New System.Drawing.Size(62, 22)
        Me.TemplateID.TabIndex = 122
        Me.TemplateID.Tag = "AutoField"
        Me.TemplateID.Visible = False
        '
        'Title
        '
        Me.Title.Location = New System.Drawing.Point(75, 42)
        Me.Title.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Title.MaxLength = 100
        Me.Title.Name = "Title"
        Me.Title.Size = New System.Drawing.Size(316, 22)
        Me.Title.TabIndex = 121
        Me.Title.Tag = "TextField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 45)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 14)
        Me.Label1.TabIndex = 120
        Me.Label1.Text = "Title"
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(317, 447)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 63)
        Me.OKBut.TabIndex = 119
        Me.OKBut.TabStop = False
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        Me.CancelBut.Location = New System.Drawing.Point(13, 447)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 63)
        Me.CancelBut.TabIndex = 118
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'CommType
        '
        Me.CommType.Location = New System.Drawing.Point(329, -8)
        Me.CommType.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CommType.MaxLength = 100
        Me.CommType.Name = "CommType"
        Me.CommType.Size = New System.Drawing.Size(62, 22)
        Me.CommType.TabIndex = 129
        Me.CommType.Tag = "NumberField"
        Me.CommType.Visible = False
        '
        'URL
        '
        Me.URL.Location = New System.Drawing.Point(75, 334)
        Me.URL.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.URL.MaxLength = 100
        Me.URL.Name = "URL"
        Me.URL.Size = New System.Drawing.Size(316, 22)
        Me.URL.TabIndex = 131
        Me.URL.Tag = "TextField"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 337)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 14)
        Me.Label2.TabIndex = 130
        Me.Label2.Text = "URL"
        '
        'URLTitle
        '
        Me.URLTitle.Location = New System.Drawing.Point(75, 362)
        Me.URLTitle.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.URLTitle.MaxLength = 100
        Me.URLTitle.Name = "URLTitle"
        Me.URLTitle.Size = New System.Drawing.Size(316, 22)
        Me.URLTitle.TabIndex = 133
        Me.URLTitle.Tag = "TextField"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 365)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 14)
        Me.Label3.TabIndex = 132
        Me.Label3.Text = "URL title"
        '
        'TheLabel
        '
        Me.TheLabel.AutoSize = True
        Me.TheLabel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.TheLabel.Location = New System.Drawing.Point(17, 15)
        Me.TheLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TheLabel.Name = "TheLabel"
        Me.TheLabel.Size = New System.Drawing.Size(34, 16)
        Me.TheLabel.TabIndex = 134
        Me.TheLabel.Text = "Title"
        '
        'AutoCheck
        '
        Me.AutoCheck.AutoSize = True
        Me.AutoCheck.Location = New System.Drawing.Point(22, 9)
        Me.AutoCheck.Name = "AutoCheck"
        Me.AutoCheck.Size = New System.Drawing.Size(128, 18)
        Me.AutoCheck.TabIndex = 135
        Me.AutoCheck.Tag = ""
        Me.AutoCheck.Text = "Automatically send"
        Me.AutoCheck.UseVisualStyleBackColor = True
        '
        'Days
        '
        Me.Days.Location = New System.Drawing.Point(147, 7)
        Me.Days.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Days.MaxLength = 100
        Me.Days.Name = "Days"
        Me.Days.Size = New System.Drawing.Size(41, 22)
        Me.Days.TabIndex = 136
        Me.Days.Tag = "ZNumberField"
        '
        'AutoBox
        '
        Me.AutoBox.Controls.Add(Me.Days)
        Me.AutoBox.Controls.Add(Me.AutoCheck)
        Me.AutoBox.Location = New System.Drawing.Point(53, 399)
        Me.AutoBox.Name = "AutoBox"
        Me.AutoBox.Size = New System.Drawing.Size(350, 38)
        Me.AutoBox.TabIndex = 137
        '
        'MyACTemplateDetailsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(408, 522)
        Me.Controls.Add(Me.AutoBox)
        Me.Controls.Add(Me.TheLabel)
        Me.Controls.Add(Me.URLTitle)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.URL)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CommType)
        Me.Controls.Add(Me.MergeFieldBut)
        Me.Controls.Add(Me.Body)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TemplateID)
        Me.Controls.Add(Me.Title)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MyACTemplateDetailsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MyAC template"
        Me.AutoBox.ResumeLayout(False)
        Me.AutoBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MergeFieldBut As System.Windows.Forms.Button
    Friend WithEvents MergeNote As System.Windows.Forms.Label
    Friend WithEvents CharLabel As System.Windows.Forms.Label
    Friend WithEvents SpellCheckBut As System.Windows.Forms.Button
    Friend WithEvents Body As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TemplateID As System.Windows.Forms.TextBox
    Friend WithEvents Title As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OKBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents CommType As System.Windows.Forms.TextBox
    Friend WithEvents URL As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents URLTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TheLabel As System.Windows.Forms.Label
    Friend WithEvents AutoCheck As System.Windows.Forms.CheckBox
    Friend WithEvents Days As System.Windows.Forms.TextBox
    Friend WithEvents AutoBox As System.Windows.Forms.Panel
End Class
