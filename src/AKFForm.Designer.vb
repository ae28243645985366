<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AKFForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AKFForm))
        Me.ProcessBut = New System.Windows.Forms.Button()
        Me.RemoveBut = New System.Windows.Forms.Button()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.PickGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.AKF = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.PickGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ProcessBut
        '
        Me.ProcessBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ProcessBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ProcessBut.Image = CType(resources.GetObject("ProcessBut.Image"), System.Drawing.Image)
        Me.ProcessBut.Location = New System.Drawing.Point(700, 442)
        Me.ProcessBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ProcessBut.Name = "ProcessBut"
        Me.ProcessBut.Size = New System.Drawing.Size(78, 67)
        Me.ProcessBut.TabIndex = 98
        Me.ProcessBut.Text = "Process"
        Me.ProcessBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ProcessBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ProcessBut.UseVisualStyleBackColor = True
        '
        'RemoveBut
        '
        Me.RemoveBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.RemoveBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.RemoveBut.Image = CType(resources.GetObject("RemoveBut.Image"), System.Drawing.Image)
        Me.RemoveBut.Location = New System.Drawing.Point(342, 442)
        Me.RemoveBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RemoveBut.Name = "RemoveBut"
        Me.RemoveBut.Size = New System.Drawing.Size(78, 67)
        Me.RemoveBut.TabIndex = 97
        Me.RemoveBut.Text = "Remove"
        Me.RemoveBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RemoveBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RemoveBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(1030, 442)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 96
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'PickGrid
        '
        Me.PickGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PickGrid.DefaultAutoGroupRow.Height = 19
        Me.PickGrid.DefaultCol.AllowMoving = False
        Me.PickGrid.DefaultRow.Height = 19
        Me.PickGrid.DefaultRow.NormalCellHeight = 19
        Me.PickGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.PickGrid.Header.Height = 18
        Me.PickGrid.Location = New System.Drawing.Point(13, 12)
        Me.PickGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PickGrid.Name = "PickGrid"
        Me.PickGrid.ReadOnly = True
        Me.PickGrid.RowMode = True
        Me.PickGrid.Size = New System.Drawing.Size(1095, 414)
        Me.PickGrid.TabIndex = 95
        '
        'AKF
        '
        Me.AKF.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.AKF.Location = New System.Drawing.Point(549, 474)
        Me.AKF.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AKF.MaxLength = 50
        Me.AKF.Name = "AKF"
        Me.AKF.Size = New System.Drawing.Size(126, 22)
        Me.AKF.TabIndex = 94
        Me.AKF.Tag = ""
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(549, 456)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 14)
        Me.Label1.TabIndex = 99
        Me.Label1.Text = "Account keeping fee:"
        '
        'AKFForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1121, 521)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ProcessBut)
        Me.Controls.Add(Me.RemoveBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.PickGrid)
        Me.Controls.Add(Me.AKF)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AKFForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Account keeping fees"
        CType(Me.PickGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ProcessBut As Button
    Friend WithEvents RemoveBut As Button
    Friend WithEvents OKBut As Button
    Friend WithEvents PickGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents AKF As TextBox
    Friend WithEvents Label1 As Label
End Class
