' Stand-in for the Stimulsoft report engine: licence key and brushes (namespaces Stimulsoft.Base*).
Namespace Stimulsoft.Base
    Public Class StiLicense
        ' Kept as the program sets it; the stand-in checks no key.
        Public Shared Property Key As String
    End Class
End Namespace

Namespace Stimulsoft.Base.Drawing
    Public Class StiBrush
    End Class

    Public Class StiSolidBrush
        Inherits StiBrush
        Public Property Color As System.Drawing.Color
    End Class
End Namespace
