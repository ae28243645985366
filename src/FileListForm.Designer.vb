<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FileListForm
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FileListForm))
    Me.FileList = New System.Windows.Forms.ListBox()
    Me.OKBut = New System.Windows.Forms.Button()
    Me.CancelBut = New System.Windows.Forms.Button()
    Me.SuspendLayout()
    '
    'FileList
    '
    Me.FileList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.FileList.FormattingEnabled = True
    Me.FileList.ItemHeight = 14
    Me.FileList.Location = New System.Drawing.Point(12, 11)
    Me.FileList.Name = "FileList"
    Me.FileList.Size = New System.Drawing.Size(432, 172)
    Me.FileList.TabIndex = 0
    '
    'OKBut
    '
    Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
    Me.OKBut.Location = New System.Drawing.Point(366, 203)
    Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.OKBut.Name = "OKBut"
    Me.OKBut.Size = New System.Drawing.Size(78, 67)
    Me.OKBut.TabIndex = 194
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
    Me.CancelBut.Location = New System.Drawing.Point(13, 203)
    Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.CancelBut.Name = "CancelBut"
    Me.CancelBut.Size = New System.Drawing.Size(78, 67)
    Me.CancelBut.TabIndex = 193
    Me.CancelBut.TabStop = False
    Me.CancelBut.Text = "Cancel"
    Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    Me.CancelBut.UseMnemonic = False
    Me.CancelBut.UseVisualStyleBackColor = True
    '
    'FileListForm
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(457, 282)
    Me.Controls.Add(Me.OKBut)
    Me.Controls.Add(Me.CancelBut)
    Me.Controls.Add(Me.FileList)
    Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.KeyPreview = True
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "FileListForm"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Files available"
    Me.ResumeLayout(False)

  End Sub

  Friend WithEvents FileList As ListBox
  Friend WithEvents OKBut As Button
  Friend WithEvents CancelBut As Button
End Class
