' Stand-in for the DAO (Access database) COM library.
Namespace DAO
    Public Class TableDefs
        Inherits List(Of TableDef)
    End Class
    Public Class DBEngine
        Public Function OpenDatabase(name As String, Optional options As Object = Nothing, Optional [readOnly] As Object = Nothing, Optional connect As Object = Nothing) As Database
            Return Nothing
        End Function
    End Class
    Public Class Database
        Public Property TableDefs As TableDefs
        Public Function OpenRecordset(name As String, Optional type As Object = Nothing, Optional options As Object = Nothing, Optional lockEdit As Object = Nothing) As Recordset
            Return Nothing
        End Function
    End Class
    Public Class TableDef
        Public Property Name As String
    End Class
    Public Class Recordset
        Public Property EOF As Boolean
        Public Property RecordCount As Integer
        Public Property Fields As New Fields
        Public Sub AddNew()
        End Sub
        Public Sub MoveFirst()
        End Sub
        Public Sub MoveLast(Optional options As Integer = 0)
        End Sub
        Public Sub MoveNext()
        End Sub
        Public Sub Update(Optional updateType As Integer = 1, Optional force As Boolean = False)
        End Sub
    End Class
    Public Class Fields
        Default Public Property Item(index As Object) As Field
            Get
                Return Nothing
            End Get
            Set(value As Field)
            End Set
        End Property
        Public Property Count As Short
    End Class
    Public Class Field
        Public Property Value As Object
        Public Property Name As String
    End Class
End Namespace
