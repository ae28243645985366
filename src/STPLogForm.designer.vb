<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class STPLogForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(STPLogForm))
        ExportBut = New Button()
        DateFrame = New GroupBox()
        ChangeEndDateBut = New Button()
        ChangeStartDateBut = New Button()
        EndDate = New TextBox()
        StartDate = New TextBox()
        Label38 = New Label()
        Label37 = New Label()
        DateCombo = New ComboBox()
        OKBut = New Button()
        LogGrid = New TenTec.Windows.iGridLib.iGrid()
        DateFrame.SuspendLayout()
        CType(LogGrid, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' ExportBut
        ' 
        ExportBut.Anchor = AnchorStyles.Bottom
        ExportBut.Image = CType(resources.GetObject("ExportBut.Image"), Image)
        ExportBut.Location = New Point(603, 582)
        ExportBut.Margin = New Padding(4, 3, 4, 3)
        ExportBut.Name = "ExportBut"
        ExportBut.Size = New Size(78, 67)
        ExportBut.TabIndex = 149
        ExportBut.TabStop = False
        ExportBut.Text = "Export"
        ExportBut.TextAlign = ContentAlignment.BottomCenter
        ExportBut.TextImageRelation = TextImageRelation.ImageAboveText
        ExportBut.UseMnemonic = False
        ExportBut.UseVisualStyleBackColor = True
        ' 
        ' DateFrame
        ' 
        DateFrame.Anchor = AnchorStyles.Top
        DateFrame.Controls.Add(ChangeEndDateBut)
        DateFrame.Controls.Add(ChangeStartDateBut)
        DateFrame.Controls.Add(EndDate)
        DateFrame.Controls.Add(StartDate)
        DateFrame.Controls.Add(Label38)
        DateFrame.Controls.Add(Label37)
        DateFrame.Controls.Add(DateCombo)
        DateFrame.Location = New Point(426, 12)
        DateFrame.Name = "DateFrame"
        DateFrame.Size = New Size(433, 56)
        DateFrame.TabIndex = 148
        DateFrame.TabStop = False
        DateFrame.Text = "Date range"
        ' 
        ' ChangeEndDateBut
        ' 
        ChangeEndDateBut.Location = New Point(402, 20)
        ChangeEndDateBut.Name = "ChangeEndDateBut"
        ChangeEndDateBut.Size = New Size(16, 24)
        ChangeEndDateBut.TabIndex = 47
        ChangeEndDateBut.UseVisualStyleBackColor = True
        ' 
        ' ChangeStartDateBut
        ' 
        ChangeStartDateBut.Location = New Point(285, 20)
        ChangeStartDateBut.Name = "ChangeStartDateBut"
        ChangeStartDateBut.Size = New Size(16, 24)
        ChangeStartDateBut.TabIndex = 46
        ChangeStartDateBut.UseVisualStyleBackColor = True
        ' 
        ' EndDate
        ' 
        EndDate.Location = New Point(334, 21)
        EndDate.Margin = New Padding(5)
        EndDate.MaxLength = 100
        EndDate.Name = "EndDate"
        EndDate.Size = New Size(68, 22)
        EndDate.TabIndex = 45
        EndDate.Tag = ""
        ' 
        ' StartDate
        ' 
        StartDate.Location = New Point(217, 21)
        StartDate.Margin = New Padding(5)
        StartDate.MaxLength = 100
        StartDate.Name = "StartDate"
        StartDate.Size = New Size(68, 22)
        StartDate.TabIndex = 44
        StartDate.Tag = ""
        ' 
        ' Label38
        ' 
        Label38.AutoSize = True
        Label38.Location = New Point(309, 24)
        Label38.Name = "Label38"
        Label38.Size = New Size(22, 14)
        Label38.TabIndex = 43
        Label38.Text = "To"
        ' 
        ' Label37
        ' 
        Label37.AutoSize = True
        Label37.Location = New Point(178, 24)
        Label37.Name = "Label37"
        Label37.Size = New Size(34, 14)
        Label37.TabIndex = 42
        Label37.Text = "From"
        ' 
        ' DateCombo
        ' 
        DateCombo.DropDownStyle = ComboBoxStyle.DropDownList
        DateCombo.FormattingEnabled = True
        DateCombo.Location = New Point(10, 21)
        DateCombo.Name = "DateCombo"
        DateCombo.Size = New Size(150, 22)
        DateCombo.TabIndex = 41
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.DialogResult = DialogResult.OK
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(1193, 582)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 147
        OKBut.Text = "OK"
        OKBut.TextAlign = ContentAlignment.BottomCenter
        OKBut.TextImageRelation = TextImageRelation.ImageAboveText
        OKBut.UseVisualStyleBackColor = True
        ' 
        ' LogGrid
        ' 
        LogGrid.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
        LogGrid.DefaultAutoGroupRow.Height = 19
        LogGrid.DefaultCol.AllowGrouping = False
        LogGrid.DefaultCol.AllowMoving = False
        LogGrid.DefaultRow.Height = 19
        LogGrid.DefaultRow.NormalCellHeight = 19
        LogGrid.Font = New Font("Tahoma", 9F)
        LogGrid.Header.Height = 18
        LogGrid.Location = New Point(13, 77)
        LogGrid.Margin = New Padding(4, 3, 4, 3)
        LogGrid.Name = "LogGrid"
        LogGrid.ReadOnly = True
        LogGrid.RowMode = True
        LogGrid.Size = New Size(1258, 490)
        LogGrid.TabIndex = 146
        ' 
        ' STPLogForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1284, 661)
        Controls.Add(ExportBut)
        Controls.Add(DateFrame)
        Controls.Add(OKBut)
        Controls.Add(LogGrid)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedSingle
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "STPLogForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "STP log"
        DateFrame.ResumeLayout(False)
        DateFrame.PerformLayout()
        CType(LogGrid, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub
    Friend WithEvents ExportBut As Button
    Friend WithEvents DateFrame As GroupBox
    Friend WithEvents ChangeEndDateBut As Button
    Friend WithEvents ChangeStartDateBut As Button
    Friend WithEvents EndDate As TextBox
    Friend WithEvents StartDate As TextBox
    Friend WithEvents Label38 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents DateCombo As ComboBox
    Friend WithEvents OKBut As Button
    Friend WithEvents LogGrid As TenTec.Windows.iGridLib.iGrid
End Class
