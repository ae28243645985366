<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StatusForm
    Inherits System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.ProgBar = New System.Windows.Forms.ProgressBar()
        Me.RecordLabel = New System.Windows.Forms.Label()
        Me.StatusTimer = New System.Windows.Forms.Timer(Me.components)
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.SpecialStatusLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'StatusLabel
        '
        Me.StatusLabel.BackColor = System.Drawing.Color.Transparent
        Me.StatusLabel.Location = New System.Drawing.Point(12, 19)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(350, 15)
        Me.StatusLabel.TabIndex = 0
        Me.StatusLabel.Text = "..."
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.StatusLabel.UseMnemonic = False
        '
        'ProgBar
        '
        Me.ProgBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgBar.Enabled = False
        Me.ProgBar.Location = New System.Drawing.Point(12, 37)
        Me.ProgBar.Name = "ProgBar"
        Me.ProgBar.Size = New System.Drawing.Size(776, 16)
        Me.ProgBar.TabIndex = 1
        Me.ProgBar.Visible = False
        '
        'RecordLabel
        '
        Me.RecordLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RecordLabel.BackColor = System.Drawing.Color.Transparent
        Me.RecordLabel.Location = New System.Drawing.Point(438, 19)
        Me.RecordLabel.Name = "RecordLabel"
        Me.RecordLabel.Size = New System.Drawing.Size(350, 15)
        Me.RecordLabel.TabIndex = 2
        Me.RecordLabel.Text = "..."
        Me.RecordLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RecordLabel.UseMnemonic = False
        '
        'StatusTimer
        '
        Me.StatusTimer.Enabled = True
        Me.StatusTimer.Interval = 1000
        '
        'CancelBut
        '
        Me.CancelBut.Location = New System.Drawing.Point(349, 83)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(100, 29)
        Me.CancelBut.TabIndex = 3
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'SpecialStatusLabel
        '
        Me.SpecialStatusLabel.BackColor = System.Drawing.Color.Transparent
        Me.SpecialStatusLabel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SpecialStatusLabel.Location = New System.Drawing.Point(50, 56)
        Me.SpecialStatusLabel.Name = "SpecialStatusLabel"
        Me.SpecialStatusLabel.Size = New System.Drawing.Size(700, 15)
        Me.SpecialStatusLabel.TabIndex = 4
        Me.SpecialStatusLabel.Text = "..."
        Me.SpecialStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SpecialStatusLabel.UseMnemonic = False
        '
        'StatusForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 81)
        Me.ControlBox = False
        Me.Controls.Add(Me.SpecialStatusLabel)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.RecordLabel)
        Me.Controls.Add(Me.ProgBar)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StatusForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "StatusForm"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents ProgBar As System.Windows.Forms.ProgressBar
    Friend WithEvents RecordLabel As System.Windows.Forms.Label
    Friend WithEvents StatusTimer As System.Windows.Forms.Timer
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents SpecialStatusLabel As System.Windows.Forms.Label
End Class
