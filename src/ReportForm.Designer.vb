<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ReportForm
    Inherits MyBaseFormClass

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerNonUserCode()>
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
    <Global.System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        SuspendLayout()
        '
        'ReportForm
        '
        AutoScaleDimensions = New SizeF(7.0!, 14.0!)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(800, 420)
        Font = New Font("Tahoma", 9.0!, FontStyle.Regular, GraphicsUnit.Point)
        MaximizeBox = False
        MinimizeBox = False
        Name = "ReportForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Report"
        ResumeLayout(False)
    End Sub

End Class
