' Definitions of .NET 5+ types that .NET Framework 4.8 lacks and that the program's declarations name.
Namespace System.Runtime.Versioning
    <AttributeUsage(AttributeTargets.All, AllowMultiple:=True, Inherited:=False)>
    Public NotInheritable Class SupportedOSPlatformAttribute
        Inherits Attribute
        Public Sub New(platformName As String)
            Me.PlatformName = platformName
        End Sub
        Public ReadOnly Property PlatformName As String
    End Class
End Namespace

Namespace Microsoft.VisualBasic.ApplicationServices
    Public Class ApplyApplicationDefaultsEventArgs
        Inherits EventArgs
        Public Property Font As System.Drawing.Font
    End Class
End Namespace
