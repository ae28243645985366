<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ClockCheckForm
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
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(ClockCheckForm))
        EditBut = New Button()
        OKBut = New Button()
        ClockOffBut = New Button()
        ClockGrid = New TenTec.Windows.iGridLib.iGrid()
        Label1 = New Label()
        CType(ClockGrid, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' EditBut
        ' 
        EditBut.Anchor = AnchorStyles.Bottom
        EditBut.Image = CType(resources.GetObject("EditBut.Image"), Image)
        EditBut.Location = New Point(213, 305)
        EditBut.Margin = New Padding(4, 3, 4, 3)
        EditBut.Name = "EditBut"
        EditBut.Size = New Size(78, 67)
        EditBut.TabIndex = 24
        EditBut.TabStop = False
        EditBut.Text = "Edit"
        EditBut.TextAlign = ContentAlignment.BottomCenter
        EditBut.TextImageRelation = TextImageRelation.ImageAboveText
        EditBut.UseMnemonic = False
        EditBut.UseVisualStyleBackColor = True
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(549, 305)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 22
        OKBut.TabStop = False
        OKBut.Text = "OK"
        OKBut.TextAlign = ContentAlignment.BottomCenter
        OKBut.TextImageRelation = TextImageRelation.ImageAboveText
        OKBut.UseMnemonic = False
        OKBut.UseVisualStyleBackColor = True
        ' 
        ' ClockOffBut
        ' 
        ClockOffBut.Anchor = AnchorStyles.Bottom
        ClockOffBut.Image = CType(resources.GetObject("ClockOffBut.Image"), Image)
        ClockOffBut.Location = New Point(350, 305)
        ClockOffBut.Margin = New Padding(4, 3, 4, 3)
        ClockOffBut.Name = "ClockOffBut"
        ClockOffBut.Size = New Size(78, 67)
        ClockOffBut.TabIndex = 21
        ClockOffBut.TabStop = False
        ClockOffBut.Text = "Clock off"
        ClockOffBut.TextAlign = ContentAlignment.BottomCenter
        ClockOffBut.TextImageRelation = TextImageRelation.ImageAboveText
        ClockOffBut.UseMnemonic = False
        ClockOffBut.UseVisualStyleBackColor = True
        ' 
        ' ClockGrid
        ' 
        ClockGrid.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        ClockGrid.DefaultAutoGroupRow.Height = 19
        ClockGrid.DefaultCol.AllowGrouping = False
        ClockGrid.DefaultCol.AllowMoving = False
        ClockGrid.DefaultRow.Height = 19
        ClockGrid.DefaultRow.NormalCellHeight = 19
        ClockGrid.Font = New Font("Tahoma", 9F)
        ClockGrid.Header.Height = 18
        ClockGrid.Location = New Point(13, 36)
        ClockGrid.Margin = New Padding(4, 3, 4, 3)
        ClockGrid.Name = "ClockGrid"
        ClockGrid.ReadOnly = True
        ClockGrid.RowMode = True
        ClockGrid.Size = New Size(614, 250)
        ClockGrid.TabIndex = 23
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(13, 11)
        Label1.Name = "Label1"
        Label1.Size = New Size(251, 14)
        Label1.TabIndex = 25
        Label1.Text = "The following employees are still clocked on:"
        ' 
        ' ClockCheckForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(640, 384)
        Controls.Add(Label1)
        Controls.Add(EditBut)
        Controls.Add(OKBut)
        Controls.Add(ClockOffBut)
        Controls.Add(ClockGrid)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "ClockCheckForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Clocked on employees"
        CType(ClockGrid, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents EditBut As Button
    Friend WithEvents OKBut As Button
    Friend WithEvents ClockOffBut As Button
    Friend WithEvents ClockGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents Label1 As Label
End Class
