<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MMDetailsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MMDetailsForm))
        Me.IsHidden = New System.Windows.Forms.CheckBox()
        Me.MakeModelID = New System.Windows.Forms.TextBox()
        Me.Make = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.Model = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.IsSystem = New System.Windows.Forms.CheckBox()
        Me.STDBut = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SeriesToDate = New System.Windows.Forms.TextBox()
        Me.SFDBut = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.SeriesFromDate = New System.Windows.Forms.TextBox()
        Me.Series = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.EngineType = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'IsHidden
        '
        Me.IsHidden.AutoSize = True
        Me.IsHidden.Location = New System.Drawing.Point(499, 83)
        Me.IsHidden.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IsHidden.Name = "IsHidden"
        Me.IsHidden.Size = New System.Drawing.Size(69, 18)
        Me.IsHidden.TabIndex = 63
        Me.IsHidden.Tag = "CheckField"
        Me.IsHidden.Text = "Inactive"
        Me.IsHidden.UseVisualStyleBackColor = True
        '
        'MakeModelID
        '
        Me.MakeModelID.Location = New System.Drawing.Point(176, -6)
        Me.MakeModelID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MakeModelID.MaxLength = 100
        Me.MakeModelID.Name = "MakeModelID"
        Me.MakeModelID.Size = New System.Drawing.Size(62, 22)
        Me.MakeModelID.TabIndex = 62
        Me.MakeModelID.Tag = "AutoField"
        Me.MakeModelID.Visible = False
        '
        'Make
        '
        Me.Make.Location = New System.Drawing.Point(58, 15)
        Me.Make.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Make.MaxLength = 100
        Me.Make.Name = "Make"
        Me.Make.Size = New System.Drawing.Size(206, 22)
        Me.Make.TabIndex = 61
        Me.Make.Tag = "TextField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 18)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 14)
        Me.Label1.TabIndex = 60
        Me.Label1.Text = "Make"
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(491, 121)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 63)
        Me.OKBut.TabIndex = 59
        Me.OKBut.TabStop = False
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        Me.CancelBut.Location = New System.Drawing.Point(13, 121)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 63)
        Me.CancelBut.TabIndex = 58
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'Model
        '
        Me.Model.Location = New System.Drawing.Point(330, 15)
        Me.Model.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Model.MaxLength = 100
        Me.Model.Name = "Model"
        Me.Model.Size = New System.Drawing.Size(238, 22)
        Me.Model.TabIndex = 65
        Me.Model.Tag = "TextField"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(287, 18)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 14)
        Me.Label2.TabIndex = 64
        Me.Label2.Text = "Model"
        '
        'IsSystem
        '
        Me.IsSystem.AutoSize = True
        Me.IsSystem.Location = New System.Drawing.Point(398, 83)
        Me.IsSystem.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IsSystem.Name = "IsSystem"
        Me.IsSystem.Size = New System.Drawing.Size(66, 18)
        Me.IsSystem.TabIndex = 96
        Me.IsSystem.Tag = "CheckField"
        Me.IsSystem.Text = "System"
        Me.IsSystem.UseVisualStyleBackColor = True
        Me.IsSystem.Visible = False
        '
        'STDBut
        '
        Me.STDBut.Location = New System.Drawing.Point(552, 47)
        Me.STDBut.Name = "STDBut"
        Me.STDBut.Size = New System.Drawing.Size(16, 24)
        Me.STDBut.TabIndex = 95
        Me.STDBut.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(438, 51)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 14)
        Me.Label3.TabIndex = 94
        Me.Label3.Text = "To"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SeriesToDate
        '
        Me.SeriesToDate.Location = New System.Drawing.Point(470, 48)
        Me.SeriesToDate.Margin = New System.Windows.Forms.Padding(5)
        Me.SeriesToDate.MaxLength = 100
        Me.SeriesToDate.Name = "SeriesToDate"
        Me.SeriesToDate.Size = New System.Drawing.Size(82, 22)
        Me.SeriesToDate.TabIndex = 93
        Me.SeriesToDate.Tag = "DateField"
        '
        'SFDBut
        '
        Me.SFDBut.Location = New System.Drawing.Point(412, 47)
        Me.SFDBut.Name = "SFDBut"
        Me.SFDBut.Size = New System.Drawing.Size(16, 24)
        Me.SFDBut.TabIndex = 92
        Me.SFDBut.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(273, 51)
        Me.Label25.Margin = New System.Windows.Forms.Padding(5)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(48, 14)
        Me.Label25.TabIndex = 91
        Me.Label25.Text = "From"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SeriesFromDate
        '
        Me.SeriesFromDate.Location = New System.Drawing.Point(330, 48)
        Me.SeriesFromDate.Margin = New System.Windows.Forms.Padding(5)
        Me.SeriesFromDate.MaxLength = 100
        Me.SeriesFromDate.Name = "SeriesFromDate"
        Me.SeriesFromDate.Size = New System.Drawing.Size(82, 22)
        Me.SeriesFromDate.TabIndex = 90
        Me.SeriesFromDate.Tag = "DateField"
        '
        'Series
        '
        Me.Series.Location = New System.Drawing.Point(58, 48)
        Me.Series.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Series.MaxLength = 100
        Me.Series.Name = "Series"
        Me.Series.Size = New System.Drawing.Size(206, 22)
        Me.Series.TabIndex = 98
        Me.Series.Tag = "TextField"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 51)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 14)
        Me.Label4.TabIndex = 97
        Me.Label4.Text = "Series"
        '
        'EngineType
        '
        Me.EngineType.Location = New System.Drawing.Point(95, 81)
        Me.EngineType.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EngineType.MaxLength = 100
        Me.EngineType.Name = "EngineType"
        Me.EngineType.Size = New System.Drawing.Size(238, 22)
        Me.EngineType.TabIndex = 100
        Me.EngineType.Tag = "TextField"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 84)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 14)
        Me.Label5.TabIndex = 99
        Me.Label5.Text = "Engine type"
        '
        'MMDetailsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(582, 196)
        Me.Controls.Add(Me.EngineType)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Series)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.IsSystem)
        Me.Controls.Add(Me.STDBut)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.SeriesToDate)
        Me.Controls.Add(Me.SFDBut)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.SeriesFromDate)
        Me.Controls.Add(Me.Model)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.IsHidden)
        Me.Controls.Add(Me.MakeModelID)
        Me.Controls.Add(Me.Make)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MMDetailsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Make/Model details"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents IsHidden As CheckBox
    Friend WithEvents MakeModelID As TextBox
    Friend WithEvents Make As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents Model As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents IsSystem As CheckBox
    Friend WithEvents STDBut As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents SeriesToDate As TextBox
    Friend WithEvents SFDBut As Button
    Friend WithEvents Label25 As Label
    Friend WithEvents SeriesFromDate As TextBox
    Friend WithEvents Series As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents EngineType As TextBox
    Friend WithEvents Label5 As Label
End Class
