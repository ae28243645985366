''' <summary>
''' Declares two empty public classes that define no members or behavior.
''' </summary>
Public Class Ask123FormB
End Class
Public Class Ask123FormC
End Class
