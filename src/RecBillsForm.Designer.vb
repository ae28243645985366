<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecBillsForm
    Inherits Automation.MyBaseFormClass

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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RecGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.OpenBut = New System.Windows.Forms.Button()
        Me.ProcessBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        CType(Me.RecGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(500, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "These recurring bills and journals are due. The ticked ones are copied when you click Process."
        '
        'RecGrid
        '
        Me.RecGrid.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.RecGrid.DefaultAutoGroupRow.Height = 19
        Me.RecGrid.DefaultCol.AllowMoving = False
        Me.RecGrid.DefaultRow.Height = 19
        Me.RecGrid.DefaultRow.NormalCellHeight = 19
        Me.RecGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.RecGrid.Header.Height = 18
        Me.RecGrid.Location = New System.Drawing.Point(14, 38)
        Me.RecGrid.Name = "RecGrid"
        Me.RecGrid.ReadOnly = False
        Me.RecGrid.RowMode = False
        Me.RecGrid.SingleClickEdit = True
        Me.RecGrid.Size = New System.Drawing.Size(756, 380)
        Me.RecGrid.TabIndex = 1
        '
        'OpenBut
        '
        Me.OpenBut.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.OpenBut.Location = New System.Drawing.Point(14, 428)
        Me.OpenBut.Name = "OpenBut"
        Me.OpenBut.Size = New System.Drawing.Size(78, 40)
        Me.OpenBut.TabIndex = 2
        Me.OpenBut.Text = "Open"
        Me.OpenBut.UseVisualStyleBackColor = True
        '
        'ProcessBut
        '
        Me.ProcessBut.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ProcessBut.Location = New System.Drawing.Point(610, 428)
        Me.ProcessBut.Name = "ProcessBut"
        Me.ProcessBut.Size = New System.Drawing.Size(78, 40)
        Me.ProcessBut.TabIndex = 3
        Me.ProcessBut.Text = "Process"
        Me.ProcessBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.CancelBut.Location = New System.Drawing.Point(692, 428)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 40)
        Me.CancelBut.TabIndex = 4
        Me.CancelBut.Text = "Close"
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'RecBillsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 480)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.RecGrid)
        Me.Controls.Add(Me.OpenBut)
        Me.Controls.Add(Me.ProcessBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RecBillsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Recurring bills & journals"
        CType(Me.RecGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents RecGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents OpenBut As Button
    Friend WithEvents ProcessBut As Button
    Friend WithEvents CancelBut As Button
End Class
