' Sets a Tahoma 9-point default font when ApplyApplicationDefaults is raised, and passes any
' exception reported through UnhandledException to HandleException with the program title, version
' and this handler's name.
Namespace My
Partial Class MyApplication

    Public Delegate Sub ApplyApplicationDefaultsEventHandler(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.ApplyApplicationDefaultsEventArgs)
    Public Delegate Sub UnhandledExceptionEventHandler(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs)

    Public Event ApplyApplicationDefaults As ApplyApplicationDefaultsEventHandler
    Public Event UnhandledException As UnhandledExceptionEventHandler

    Public Sub New()
    End Sub

    Private Sub MyApplication_ApplyApplicationDefaults(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.ApplyApplicationDefaultsEventArgs) Handles Me.ApplyApplicationDefaults
        ' The size is in points, and the new font replaces whatever font the event arguments
        ' already carried.
        e.Font = New Font("Tahoma", 9)
    End Sub

    Private Sub MyApplication_UnhandledException(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
        ' The last argument is this handler's own name as a literal, labelling where the exception
        ' was received.
        HandleException(e.Exception, PROGRAM_TITLE, PROGRAM_TITLE_VERSION, "MyApplication_UnhandledException")
    End Sub
End Class
End Namespace
