''' <summary>
''' Declares YesNoForm, which adds no members of its own here.
''' </summary>
Public Class YesNoForm
End Class
