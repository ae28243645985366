<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CommentForm
    Inherits MyBaseFormClass

    'Overrides Sub Dispose is needed to clean up the component list.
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CommentForm))
        OKBut = New Button()
        CancelBut = New Button()
        GroupBox1 = New GroupBox()
        Comment = New TextBox()
        CommentID = New TextBox()
        CommentDate = New TextBox()
        LinkType = New TextBox()
        LinkID = New TextBox()
        GroupBox1.SuspendLayout()
        SuspendLayout()
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(442, 247)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 7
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
        CancelBut.Location = New Point(13, 247)
        CancelBut.Margin = New Padding(4, 3, 4, 3)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New Size(78, 67)
        CancelBut.TabIndex = 6
        CancelBut.TabStop = False
        CancelBut.Text = "Cancel"
        CancelBut.TextAlign = ContentAlignment.BottomCenter
        CancelBut.TextImageRelation = TextImageRelation.ImageAboveText
        CancelBut.UseMnemonic = False
        CancelBut.UseVisualStyleBackColor = True
        ' 
        ' GroupBox1
        ' 
        GroupBox1.Controls.Add(Comment)
        GroupBox1.Location = New Point(13, 12)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New Size(506, 224)
        GroupBox1.TabIndex = 8
        GroupBox1.TabStop = False
        GroupBox1.Text = "Comment"
        ' 
        ' Comment
        ' 
        Comment.Location = New Point(6, 21)
        Comment.Multiline = True
        Comment.Name = "Comment"
        Comment.ScrollBars = ScrollBars.Vertical
        Comment.Size = New Size(494, 197)
        Comment.TabIndex = 0
        Comment.TabStop = False
        Comment.Tag = "TextField"
        ' 
        ' CommentID
        ' 
        CommentID.Location = New Point(113, 257)
        CommentID.Margin = New Padding(4, 3, 4, 3)
        CommentID.MaxLength = 100
        CommentID.Name = "CommentID"
        CommentID.Size = New Size(62, 22)
        CommentID.TabIndex = 22
        CommentID.Tag = "AutoField"
        CommentID.Visible = False
        ' 
        ' CommentDate
        ' 
        CommentDate.Location = New Point(183, 257)
        CommentDate.Margin = New Padding(4, 3, 4, 3)
        CommentDate.MaxLength = 100
        CommentDate.Name = "CommentDate"
        CommentDate.Size = New Size(62, 22)
        CommentDate.TabIndex = 23
        CommentDate.Tag = "DateField"
        CommentDate.Visible = False
        ' 
        ' LinkType
        ' 
        LinkType.Location = New Point(253, 257)
        LinkType.Margin = New Padding(4, 3, 4, 3)
        LinkType.MaxLength = 100
        LinkType.Name = "LinkType"
        LinkType.Size = New Size(62, 22)
        LinkType.TabIndex = 24
        LinkType.Tag = "TextField"
        LinkType.Visible = False
        ' 
        ' LinkID
        ' 
        LinkID.Location = New Point(323, 257)
        LinkID.Margin = New Padding(4, 3, 4, 3)
        LinkID.MaxLength = 100
        LinkID.Name = "LinkID"
        LinkID.Size = New Size(62, 22)
        LinkID.TabIndex = 25
        LinkID.Tag = "NumberField"
        LinkID.Visible = False
        ' 
        ' CommentForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(533, 326)
        Controls.Add(LinkID)
        Controls.Add(LinkType)
        Controls.Add(CommentDate)
        Controls.Add(CommentID)
        Controls.Add(GroupBox1)
        Controls.Add(OKBut)
        Controls.Add(CancelBut)
        Font = New Font("Tahoma", 9F)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "CommentForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Comment"
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Comment As TextBox
    Friend WithEvents CommentID As TextBox
    Friend WithEvents CommentDate As TextBox
    Friend WithEvents LinkType As TextBox
    Friend WithEvents LinkID As TextBox
End Class
