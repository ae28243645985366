<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InspectionForm
    Inherits MyBaseFormClass

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InspectionForm))
        Me.InspectionID = New System.Windows.Forms.TextBox()
        Me.NavInspectionID = New System.Windows.Forms.TextBox()
        Me.InspectionName = New System.Windows.Forms.TextBox()
        Me.FurtherNotes = New System.Windows.Forms.TextBox()
        Me.InspectionStatus = New System.Windows.Forms.TextBox()
        Me.ReportURL = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.SIBut = New System.Windows.Forms.Button()
        Me.ReportBut = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'InspectionID
        '
        Me.InspectionID.Location = New System.Drawing.Point(177, -7)
        Me.InspectionID.Name = "InspectionID"
        Me.InspectionID.Size = New System.Drawing.Size(92, 22)
        Me.InspectionID.TabIndex = 0
        Me.InspectionID.Tag = "AutoField"
        Me.InspectionID.Text = "InspectionID"
        Me.InspectionID.Visible = False
        '
        'NavInspectionID
        '
        Me.NavInspectionID.Location = New System.Drawing.Point(255, -7)
        Me.NavInspectionID.Name = "NavInspectionID"
        Me.NavInspectionID.Size = New System.Drawing.Size(92, 22)
        Me.NavInspectionID.TabIndex = 1
        Me.NavInspectionID.Tag = "NumberField"
        Me.NavInspectionID.Text = "NavInspectionID"
        Me.NavInspectionID.Visible = False
        '
        'InspectionName
        '
        Me.InspectionName.Location = New System.Drawing.Point(61, 12)
        Me.InspectionName.Name = "InspectionName"
        Me.InspectionName.ReadOnly = True
        Me.InspectionName.Size = New System.Drawing.Size(286, 22)
        Me.InspectionName.TabIndex = 2
        Me.InspectionName.Tag = "TextField"
        '
        'FurtherNotes
        '
        Me.FurtherNotes.Location = New System.Drawing.Point(61, 43)
        Me.FurtherNotes.Multiline = True
        Me.FurtherNotes.Name = "FurtherNotes"
        Me.FurtherNotes.ReadOnly = True
        Me.FurtherNotes.Size = New System.Drawing.Size(286, 90)
        Me.FurtherNotes.TabIndex = 3
        Me.FurtherNotes.Tag = "TextField"
        '
        'InspectionStatus
        '
        Me.InspectionStatus.Location = New System.Drawing.Point(61, 142)
        Me.InspectionStatus.Name = "InspectionStatus"
        Me.InspectionStatus.ReadOnly = True
        Me.InspectionStatus.Size = New System.Drawing.Size(149, 22)
        Me.InspectionStatus.TabIndex = 4
        '
        'ReportURL
        '
        Me.ReportURL.Location = New System.Drawing.Point(61, 173)
        Me.ReportURL.Name = "ReportURL"
        Me.ReportURL.ReadOnly = True
        Me.ReportURL.Size = New System.Drawing.Size(239, 22)
        Me.ReportURL.TabIndex = 5
        Me.ReportURL.Tag = "TextField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 14)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 14)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Notes"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 145)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 14)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Status"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 176)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 14)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Report"
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(269, 223)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 95
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'SIBut
        '
        Me.SIBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.SIBut.Location = New System.Drawing.Point(141, 223)
        Me.SIBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SIBut.Name = "SIBut"
        Me.SIBut.Size = New System.Drawing.Size(78, 67)
        Me.SIBut.TabIndex = 96
        Me.SIBut.Text = "Inspector"
        Me.SIBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.SIBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SIBut.UseVisualStyleBackColor = True
        '
        'ReportBut
        '
        Me.ReportBut.Image = CType(resources.GetObject("ReportBut.Image"), System.Drawing.Image)
        Me.ReportBut.Location = New System.Drawing.Point(307, 166)
        Me.ReportBut.Name = "ReportBut"
        Me.ReportBut.Size = New System.Drawing.Size(40, 35)
        Me.ReportBut.TabIndex = 192
        Me.ReportBut.UseVisualStyleBackColor = True
        '
        'InspectionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(360, 302)
        Me.Controls.Add(Me.ReportBut)
        Me.Controls.Add(Me.SIBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ReportURL)
        Me.Controls.Add(Me.InspectionStatus)
        Me.Controls.Add(Me.FurtherNotes)
        Me.Controls.Add(Me.InspectionName)
        Me.Controls.Add(Me.NavInspectionID)
        Me.Controls.Add(Me.InspectionID)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InspectionForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inspection details"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents InspectionID As System.Windows.Forms.TextBox
    Friend WithEvents NavInspectionID As System.Windows.Forms.TextBox
    Friend WithEvents InspectionName As System.Windows.Forms.TextBox
    Friend WithEvents FurtherNotes As System.Windows.Forms.TextBox
    Friend WithEvents InspectionStatus As System.Windows.Forms.TextBox
    Friend WithEvents ReportURL As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents OKBut As System.Windows.Forms.Button
    Friend WithEvents SIBut As System.Windows.Forms.Button
    Friend WithEvents ReportBut As System.Windows.Forms.Button
End Class
