<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class OnlineUtilityForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OnlineUtilityForm))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.UtilityCode = New System.Windows.Forms.TextBox()
        Me.UtilityBut = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(36, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(305, 43)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "NOTE: Use this utility only in conjunction with instructions from Sollatia supp" &
    "ort personell."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(36, 92)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(109, 14)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Online utility code:"
        '
        'UtilityCode
        '
        Me.UtilityCode.Location = New System.Drawing.Point(36, 118)
        Me.UtilityCode.Name = "UtilityCode"
        Me.UtilityCode.Size = New System.Drawing.Size(290, 22)
        Me.UtilityCode.TabIndex = 2
        '
        'UtilityBut
        '
        Me.UtilityBut.Location = New System.Drawing.Point(110, 172)
        Me.UtilityBut.Name = "UtilityBut"
        Me.UtilityBut.Size = New System.Drawing.Size(139, 34)
        Me.UtilityBut.TabIndex = 3
        Me.UtilityBut.Text = "Process"
        Me.UtilityBut.UseVisualStyleBackColor = True
        '
        'OnlineUtilityForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(365, 246)
        Me.Controls.Add(Me.UtilityBut)
        Me.Controls.Add(Me.UtilityCode)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OnlineUtilityForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Online utility"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents UtilityCode As Windows.Forms.TextBox
    Friend WithEvents UtilityBut As Windows.Forms.Button
End Class
