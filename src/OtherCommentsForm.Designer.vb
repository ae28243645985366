<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class OtherCommentsForm
    Inherits Automation.MyBaseFormClass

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OtherCommentsForm))
        Me.HaveComments = New TextBox()
        Me.Comments = New TextBox()
        Me.PartID = New TextBox()
        Me.Part = New TextBox()
        Me.Label1 = New Label()
        Me.OKBut = New Button()
        Me.CancelBut = New Button()
        Me.SuspendLayout()
        '
        'HaveComments
        '
        Me.HaveComments.Location = New Point(403, 9)
        Me.HaveComments.Margin = New Padding(5)
        Me.HaveComments.MaxLength = 100
        Me.HaveComments.Name = "HaveComments"
        Me.HaveComments.Size = New Size(99, 22)
        Me.HaveComments.TabIndex = 41
        Me.HaveComments.Tag = "NumberField"
        Me.HaveComments.Text = "HaveComments"
        Me.HaveComments.Visible = False
        '
        'Comments
        '
        Me.Comments.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Bottom) _
            Or AnchorStyles.Left) _
            Or AnchorStyles.Right, AnchorStyles)
        Me.Comments.Location = New Point(13, 39)
        Me.Comments.Multiline = True
        Me.Comments.Name = "Comments"
        Me.Comments.ScrollBars = ScrollBars.Vertical
        Me.Comments.Size = New Size(480, 154)
        Me.Comments.TabIndex = 35
        Me.Comments.TabStop = False
        Me.Comments.Tag = "TextField"
        '
        'PartID
        '
        Me.PartID.Location = New Point(322, 9)
        Me.PartID.Margin = New Padding(5)
        Me.PartID.MaxLength = 100
        Me.PartID.Name = "PartID"
        Me.PartID.Size = New Size(75, 22)
        Me.PartID.TabIndex = 40
        Me.PartID.Tag = "AutoField"
        Me.PartID.Text = "PartID"
        Me.PartID.Visible = False
        '
        'Part
        '
        Me.Part.Location = New Point(92, 9)
        Me.Part.Margin = New Padding(5)
        Me.Part.MaxLength = 100
        Me.Part.Name = "Part"
        Me.Part.ReadOnly = True
        Me.Part.Size = New Size(220, 22)
        Me.Part.TabIndex = 39
        Me.Part.TabStop = False
        Me.Part.Tag = "TextField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New Point(15, 12)
        Me.Label1.Margin = New Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New Size(67, 14)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "Description"
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Right), AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New Point(415, 204)
        Me.OKBut.Margin = New Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New Size(78, 67)
        Me.OKBut.TabIndex = 37
        Me.OKBut.TabStop = False
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = ContentAlignment.MiddleRight
        Me.OKBut.TextImageRelation = TextImageRelation.ImageAboveText
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Left), AnchorStyles)
        Me.CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        Me.CancelBut.Location = New Point(13, 204)
        Me.CancelBut.Margin = New Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New Size(78, 67)
        Me.CancelBut.TabIndex = 36
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = ContentAlignment.MiddleRight
        Me.CancelBut.TextImageRelation = TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'OtherCommentsForm
        '
        Me.AutoScaleDimensions = New SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = AutoScaleMode.Font
        Me.ClientSize = New Size(506, 283)
        Me.Controls.Add(Me.HaveComments)
        Me.Controls.Add(Me.Comments)
        Me.Controls.Add(Me.PartID)
        Me.Controls.Add(Me.Part)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New Font("Tahoma", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OtherCommentsForm"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Other item comments"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents HaveComments As TextBox
    Friend WithEvents Comments As TextBox
    Friend WithEvents PartID As TextBox
    Friend WithEvents Part As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
End Class
