<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NodeForm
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NodeForm))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NodeBox = New System.Windows.Forms.TextBox()
        Me.NodeSetBut = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(26, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Current node:"
        '
        'NodeBox
        '
        Me.NodeBox.Location = New System.Drawing.Point(116, 23)
        Me.NodeBox.Name = "NodeBox"
        Me.NodeBox.ReadOnly = True
        Me.NodeBox.Size = New System.Drawing.Size(175, 22)
        Me.NodeBox.TabIndex = 1
        '
        'NodeSetBut
        '
        Me.NodeSetBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.NodeSetBut.Image = CType(resources.GetObject("NodeSetBut.Image"), System.Drawing.Image)
        Me.NodeSetBut.Location = New System.Drawing.Point(122, 61)
        Me.NodeSetBut.Name = "NodeSetBut"
        Me.NodeSetBut.Size = New System.Drawing.Size(78, 67)
        Me.NodeSetBut.TabIndex = 56
        Me.NodeSetBut.Text = "Set node"
        Me.NodeSetBut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.NodeSetBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NodeSetBut.UseMnemonic = False
        Me.NodeSetBut.UseVisualStyleBackColor = True
        '
        'NodeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(322, 140)
        Me.Controls.Add(Me.NodeSetBut)
        Me.Controls.Add(Me.NodeBox)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NodeForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Node settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents NodeBox As TextBox
    Friend WithEvents NodeSetBut As Button
End Class
