Imports TenTec.Windows

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ServiceScheduleForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ServiceScheduleForm))
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.ScheduleGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.ImportBut = New System.Windows.Forms.Button()
        Me.BookingBut = New System.Windows.Forms.Button()
        Me.DeleteBut = New System.Windows.Forms.Button()
        Me.NewBut = New System.Windows.Forms.Button()
        Me.EditBut = New System.Windows.Forms.Button()
        Me.VehicleID = New System.Windows.Forms.TextBox()
        Me.Odometer = New System.Windows.Forms.TextBox()
        Me.Make = New System.Windows.Forms.TextBox()
        Me.Model = New System.Windows.Forms.TextBox()
        Me.Registration = New System.Windows.Forms.TextBox()
        Me.FleetStartOdo = New System.Windows.Forms.TextBox()
        Me.Fleet = New System.Windows.Forms.CheckBox()
        CType(Me.ScheduleGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(688, 374)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 11
        Me.OKBut.TabStop = False
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        Me.CancelBut.Location = New System.Drawing.Point(13, 374)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 10
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'ScheduleGrid
        '
        Me.ScheduleGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ScheduleGrid.DefaultAutoGroupRow.Height = 19
        Me.ScheduleGrid.DefaultCol.AllowMoving = False
        Me.ScheduleGrid.DefaultRow.Height = 19
        Me.ScheduleGrid.DefaultRow.NormalCellHeight = 19
        Me.ScheduleGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ScheduleGrid.Header.Height = 18
        Me.ScheduleGrid.Location = New System.Drawing.Point(13, 12)
        Me.ScheduleGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ScheduleGrid.Name = "ScheduleGrid"
        Me.ScheduleGrid.ReadOnly = True
        Me.ScheduleGrid.RowMode = True
        Me.ScheduleGrid.Size = New System.Drawing.Size(753, 356)
        Me.ScheduleGrid.TabIndex = 12
        '
        'ImportBut
        '
        Me.ImportBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ImportBut.Image = CType(resources.GetObject("ImportBut.Image"), System.Drawing.Image)
        Me.ImportBut.Location = New System.Drawing.Point(522, 374)
        Me.ImportBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ImportBut.Name = "ImportBut"
        Me.ImportBut.Size = New System.Drawing.Size(78, 67)
        Me.ImportBut.TabIndex = 17
        Me.ImportBut.TabStop = False
        Me.ImportBut.Text = "Import"
        Me.ImportBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ImportBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ImportBut.UseMnemonic = False
        Me.ImportBut.UseVisualStyleBackColor = True
        '
        'BookingBut
        '
        Me.BookingBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BookingBut.Image = CType(resources.GetObject("BookingBut.Image"), System.Drawing.Image)
        Me.BookingBut.Location = New System.Drawing.Point(436, 374)
        Me.BookingBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.BookingBut.Name = "BookingBut"
        Me.BookingBut.Size = New System.Drawing.Size(78, 67)
        Me.BookingBut.TabIndex = 16
        Me.BookingBut.TabStop = False
        Me.BookingBut.Text = "Booking"
        Me.BookingBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BookingBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BookingBut.UseMnemonic = False
        Me.BookingBut.UseVisualStyleBackColor = True
        '
        'DeleteBut
        '
        Me.DeleteBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.DeleteBut.Image = CType(resources.GetObject("DeleteBut.Image"), System.Drawing.Image)
        Me.DeleteBut.Location = New System.Drawing.Point(350, 374)
        Me.DeleteBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DeleteBut.Name = "DeleteBut"
        Me.DeleteBut.Size = New System.Drawing.Size(78, 67)
        Me.DeleteBut.TabIndex = 15
        Me.DeleteBut.TabStop = False
        Me.DeleteBut.Text = "Delete"
        Me.DeleteBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.DeleteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.DeleteBut.UseMnemonic = False
        Me.DeleteBut.UseVisualStyleBackColor = True
        '
        'NewBut
        '
        Me.NewBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.NewBut.Image = CType(resources.GetObject("NewBut.Image"), System.Drawing.Image)
        Me.NewBut.Location = New System.Drawing.Point(264, 374)
        Me.NewBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NewBut.Name = "NewBut"
        Me.NewBut.Size = New System.Drawing.Size(78, 67)
        Me.NewBut.TabIndex = 14
        Me.NewBut.TabStop = False
        Me.NewBut.Text = "New"
        Me.NewBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.NewBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.NewBut.UseMnemonic = False
        Me.NewBut.UseVisualStyleBackColor = True
        '
        'EditBut
        '
        Me.EditBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.EditBut.Image = CType(resources.GetObject("EditBut.Image"), System.Drawing.Image)
        Me.EditBut.Location = New System.Drawing.Point(178, 374)
        Me.EditBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EditBut.Name = "EditBut"
        Me.EditBut.Size = New System.Drawing.Size(78, 67)
        Me.EditBut.TabIndex = 13
        Me.EditBut.TabStop = False
        Me.EditBut.Text = "Edit"
        Me.EditBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.EditBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.EditBut.UseMnemonic = False
        Me.EditBut.UseVisualStyleBackColor = True
        '
        'VehicleID
        '
        Me.VehicleID.Location = New System.Drawing.Point(234, 82)
        Me.VehicleID.Name = "VehicleID"
        Me.VehicleID.Size = New System.Drawing.Size(73, 22)
        Me.VehicleID.TabIndex = 18
        Me.VehicleID.Visible = False
        '
        'Odometer
        '
        Me.Odometer.Location = New System.Drawing.Point(324, 82)
        Me.Odometer.Name = "Odometer"
        Me.Odometer.Size = New System.Drawing.Size(73, 22)
        Me.Odometer.TabIndex = 19
        Me.Odometer.Tag = "Vehicle_NumberField"
        Me.Odometer.Visible = False
        '
        'Make
        '
        Me.Make.Location = New System.Drawing.Point(403, 82)
        Me.Make.Name = "Make"
        Me.Make.Size = New System.Drawing.Size(73, 22)
        Me.Make.TabIndex = 20
        Me.Make.Tag = "Vehicle_TextField"
        Me.Make.Visible = False
        '
        'Model
        '
        Me.Model.Location = New System.Drawing.Point(482, 82)
        Me.Model.Name = "Model"
        Me.Model.Size = New System.Drawing.Size(73, 22)
        Me.Model.TabIndex = 21
        Me.Model.Tag = "Vehicle_TextField"
        Me.Model.Visible = False
        '
        'Registration
        '
        Me.Registration.Location = New System.Drawing.Point(561, 82)
        Me.Registration.Name = "Registration"
        Me.Registration.Size = New System.Drawing.Size(73, 22)
        Me.Registration.TabIndex = 22
        Me.Registration.Tag = "Vehicle_TextField"
        Me.Registration.Visible = False
        '
        'FleetStartOdo
        '
        Me.FleetStartOdo.Location = New System.Drawing.Point(640, 82)
        Me.FleetStartOdo.Name = "FleetStartOdo"
        Me.FleetStartOdo.Size = New System.Drawing.Size(73, 22)
        Me.FleetStartOdo.TabIndex = 23
        Me.FleetStartOdo.Tag = "Vehicle_NumberField"
        Me.FleetStartOdo.Visible = False
        '
        'Fleet
        '
        Me.Fleet.AutoSize = True
        Me.Fleet.Location = New System.Drawing.Point(234, 130)
        Me.Fleet.Name = "Fleet"
        Me.Fleet.Size = New System.Drawing.Size(53, 18)
        Me.Fleet.TabIndex = 24
        Me.Fleet.Tag = "Vehicle_CheckField"
        Me.Fleet.Text = "Fleet"
        Me.Fleet.UseVisualStyleBackColor = True
        Me.Fleet.Visible = False
        '
        'ServiceScheduleForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(779, 453)
        Me.Controls.Add(Me.Fleet)
        Me.Controls.Add(Me.FleetStartOdo)
        Me.Controls.Add(Me.Registration)
        Me.Controls.Add(Me.Model)
        Me.Controls.Add(Me.Make)
        Me.Controls.Add(Me.Odometer)
        Me.Controls.Add(Me.VehicleID)
        Me.Controls.Add(Me.ImportBut)
        Me.Controls.Add(Me.BookingBut)
        Me.Controls.Add(Me.DeleteBut)
        Me.Controls.Add(Me.NewBut)
        Me.Controls.Add(Me.EditBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.ScheduleGrid)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ServiceScheduleForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ServiceScheduleForm"
        CType(Me.ScheduleGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents ScheduleGrid As iGridLib.iGrid
    Friend WithEvents ImportBut As Button
    Friend WithEvents BookingBut As Button
    Friend WithEvents DeleteBut As Button
    Friend WithEvents NewBut As Button
    Friend WithEvents EditBut As Button
    Friend WithEvents VehicleID As TextBox
    Friend WithEvents Odometer As TextBox
    Friend WithEvents Make As TextBox
    Friend WithEvents Model As TextBox
    Friend WithEvents Registration As TextBox
    Friend WithEvents FleetStartOdo As TextBox
    Friend WithEvents Fleet As CheckBox
End Class
