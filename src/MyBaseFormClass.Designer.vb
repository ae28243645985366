Partial Class MyBaseFormClass
    Inherits System.Windows.Forms.Form

    '##### Global properties for all forms #####
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MyBaseFormClass))
        SuspendLayout()
        '
        'MyBaseFormClass
        '
        ClientSize = New Size(284, 261)
        Font = New Font("Tahoma", 9.0!)
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "MyBaseFormClass"
        StartPosition = FormStartPosition.CenterScreen
        ResumeLayout(False)

    End Sub

End Class
