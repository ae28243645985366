<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdateListsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UpdateListsForm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ProcessBut = New System.Windows.Forms.Button
        Me.CutoffDateBut = New System.Windows.Forms.Button
        Me.UnusedDate = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.VehiclesTable = New System.Windows.Forms.CheckBox
        Me.ClientsTable = New System.Windows.Forms.CheckBox
        Me.SuppliersTable = New System.Windows.Forms.CheckBox
        Me.PartsTable = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ProcessBut)
        Me.GroupBox1.Controls.Add(Me.CutoffDateBut)
        Me.GroupBox1.Controls.Add(Me.UnusedDate)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.VehiclesTable)
        Me.GroupBox1.Controls.Add(Me.ClientsTable)
        Me.GroupBox1.Controls.Add(Me.SuppliersTable)
        Me.GroupBox1.Controls.Add(Me.PartsTable)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(388, 164)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Flag unused records as inactive"
        '
        'ProcessBut
        '
        Me.ProcessBut.Location = New System.Drawing.Point(130, 113)
        Me.ProcessBut.Name = "ProcessBut"
        Me.ProcessBut.Size = New System.Drawing.Size(124, 32)
        Me.ProcessBut.TabIndex = 56
        Me.ProcessBut.Text = "Process"
        Me.ProcessBut.UseVisualStyleBackColor = True
        '
        'CutoffDateBut
        '
        Me.CutoffDateBut.Location = New System.Drawing.Point(254, 65)
        Me.CutoffDateBut.Name = "CutoffDateBut"
        Me.CutoffDateBut.Size = New System.Drawing.Size(16, 24)
        Me.CutoffDateBut.TabIndex = 55
        Me.CutoffDateBut.UseVisualStyleBackColor = True
        '
        'UnusedDate
        '
        Me.UnusedDate.Location = New System.Drawing.Point(186, 66)
        Me.UnusedDate.Margin = New System.Windows.Forms.Padding(5)
        Me.UnusedDate.MaxLength = 100
        Me.UnusedDate.Name = "UnusedDate"
        Me.UnusedDate.Size = New System.Drawing.Size(68, 22)
        Me.UnusedDate.TabIndex = 54
        Me.UnusedDate.Tag = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(83, 69)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 14)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "No activity since"
        '
        'VehiclesTable
        '
        Me.VehiclesTable.AutoSize = True
        Me.VehiclesTable.Location = New System.Drawing.Point(294, 30)
        Me.VehiclesTable.Name = "VehiclesTable"
        Me.VehiclesTable.Size = New System.Drawing.Size(70, 18)
        Me.VehiclesTable.TabIndex = 3
        Me.VehiclesTable.Text = "Vehicles"
        Me.VehiclesTable.UseVisualStyleBackColor = True
        '
        'ClientsTable
        '
        Me.ClientsTable.AutoSize = True
        Me.ClientsTable.Location = New System.Drawing.Point(203, 30)
        Me.ClientsTable.Name = "ClientsTable"
        Me.ClientsTable.Size = New System.Drawing.Size(61, 18)
        Me.ClientsTable.TabIndex = 2
        Me.ClientsTable.Text = "Clients"
        Me.ClientsTable.UseVisualStyleBackColor = True
        '
        'SuppliersTable
        '
        Me.SuppliersTable.AutoSize = True
        Me.SuppliersTable.Location = New System.Drawing.Point(100, 30)
        Me.SuppliersTable.Name = "SuppliersTable"
        Me.SuppliersTable.Size = New System.Drawing.Size(74, 18)
        Me.SuppliersTable.TabIndex = 1
        Me.SuppliersTable.Text = "Suppliers"
        Me.SuppliersTable.UseVisualStyleBackColor = True
        '
        'PartsTable
        '
        Me.PartsTable.AutoSize = True
        Me.PartsTable.Location = New System.Drawing.Point(17, 30)
        Me.PartsTable.Name = "PartsTable"
        Me.PartsTable.Size = New System.Drawing.Size(53, 18)
        Me.PartsTable.TabIndex = 0
        Me.PartsTable.Text = "Parts"
        Me.PartsTable.UseVisualStyleBackColor = True
        '
        'UpdateListsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(413, 189)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UpdateListsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Update lists"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents VehiclesTable As System.Windows.Forms.CheckBox
    Friend WithEvents ClientsTable As System.Windows.Forms.CheckBox
    Friend WithEvents SuppliersTable As System.Windows.Forms.CheckBox
    Friend WithEvents PartsTable As System.Windows.Forms.CheckBox
    Friend WithEvents ProcessBut As Button
    Friend WithEvents CutoffDateBut As Button
    Friend WithEvents UnusedDate As TextBox
End Class
