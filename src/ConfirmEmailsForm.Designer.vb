<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ConfirmEmailsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConfirmEmailsForm))
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.ConfirmLabel = New System.Windows.Forms.Label()
        Me.CORSLabel = New System.Windows.Forms.Label()
        Me.TheCORS = New System.Windows.Forms.TextBox()
        Me.EmailsGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.AddNoteLabel = New System.Windows.Forms.Label()
        Me.AddNoteBox = New System.Windows.Forms.TextBox()
        Me.SpellCheckBut = New System.Windows.Forms.Button()
        CType(Me.EmailsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        Me.CancelBut.Location = New System.Drawing.Point(13, 382)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 7
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(501, 382)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 6
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'ConfirmLabel
        '
        Me.ConfirmLabel.AutoSize = True
        Me.ConfirmLabel.Location = New System.Drawing.Point(13, 9)
        Me.ConfirmLabel.Name = "ConfirmLabel"
        Me.ConfirmLabel.Size = New System.Drawing.Size(143, 15)
        Me.ConfirmLabel.TabIndex = 8
        Me.ConfirmLabel.Text = "Confirm you wish to send"
        '
        'CORSLabel
        '
        Me.CORSLabel.AutoSize = True
        Me.CORSLabel.Location = New System.Drawing.Point(13, 42)
        Me.CORSLabel.Name = "CORSLabel"
        Me.CORSLabel.Size = New System.Drawing.Size(38, 15)
        Me.CORSLabel.TabIndex = 9
        Me.CORSLabel.Text = "Client"
        '
        'TheCORS
        '
        Me.TheCORS.Location = New System.Drawing.Point(84, 40)
        Me.TheCORS.Name = "TheCORS"
        Me.TheCORS.ReadOnly = True
        Me.TheCORS.Size = New System.Drawing.Size(300, 23)
        Me.TheCORS.TabIndex = 10
        '
        'EmailsGrid
        '
        Me.EmailsGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EmailsGrid.DefaultAutoGroupRow.Height = 19
        Me.EmailsGrid.DefaultCol.AllowMoving = False
        Me.EmailsGrid.DefaultRow.Height = 19
        Me.EmailsGrid.DefaultRow.NormalCellHeight = 19
        Me.EmailsGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.EmailsGrid.Header.Height = 18
        Me.EmailsGrid.HighlightSelCells = False
        Me.EmailsGrid.Location = New System.Drawing.Point(13, 72)
        Me.EmailsGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EmailsGrid.Name = "EmailsGrid"
        Me.EmailsGrid.ReadOnly = True
        Me.EmailsGrid.RowMode = True
        Me.EmailsGrid.Size = New System.Drawing.Size(566, 169)
        Me.EmailsGrid.TabIndex = 14
        '
        'AddNoteLabel
        '
        Me.AddNoteLabel.AutoSize = True
        Me.AddNoteLabel.Location = New System.Drawing.Point(13, 251)
        Me.AddNoteLabel.Name = "AddNoteLabel"
        Me.AddNoteLabel.Size = New System.Drawing.Size(92, 15)
        Me.AddNoteLabel.TabIndex = 15
        Me.AddNoteLabel.Text = "Additional note:"
        '
        'AddNoteBox
        '
        Me.AddNoteBox.Location = New System.Drawing.Point(122, 248)
        Me.AddNoteBox.Multiline = True
        Me.AddNoteBox.Name = "AddNoteBox"
        Me.AddNoteBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.AddNoteBox.Size = New System.Drawing.Size(353, 120)
        Me.AddNoteBox.TabIndex = 16
        '
        'SpellCheckBut
        '
        Me.SpellCheckBut.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.SpellCheckBut.Image = CType(resources.GetObject("SpellCheckBut.Image"), System.Drawing.Image)
        Me.SpellCheckBut.Location = New System.Drawing.Point(482, 311)
        Me.SpellCheckBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SpellCheckBut.Name = "SpellCheckBut"
        Me.SpellCheckBut.Size = New System.Drawing.Size(62, 58)
        Me.SpellCheckBut.TabIndex = 17
        Me.SpellCheckBut.TabStop = False
        Me.SpellCheckBut.Text = "Check"
        Me.SpellCheckBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SpellCheckBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SpellCheckBut.UseMnemonic = False
        Me.SpellCheckBut.UseVisualStyleBackColor = True
        '
        'ConfirmEmailsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBut
        Me.ClientSize = New System.Drawing.Size(592, 461)
        Me.ControlBox = False
        Me.Controls.Add(Me.SpellCheckBut)
        Me.Controls.Add(Me.AddNoteBox)
        Me.Controls.Add(Me.AddNoteLabel)
        Me.Controls.Add(Me.EmailsGrid)
        Me.Controls.Add(Me.TheCORS)
        Me.Controls.Add(Me.CORSLabel)
        Me.Controls.Add(Me.ConfirmLabel)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.OKBut)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConfirmEmailsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Confirm emails"
        CType(Me.EmailsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CancelBut As Button
    Friend WithEvents OKBut As Button
    Friend WithEvents ConfirmLabel As Label
    Friend WithEvents CORSLabel As Label
    Friend WithEvents TheCORS As TextBox
    Friend WithEvents EmailsGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents AddNoteLabel As Label
    Friend WithEvents AddNoteBox As TextBox
    Friend WithEvents SpellCheckBut As Button
End Class
