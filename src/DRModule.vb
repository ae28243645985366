Module DRModule

    ' URL of dynamic rewards server
    Const DR_Server As String = "http://www.dynamicrewards.com/clientservice/v2/"
    Const OP_Server As String = "https://retailer.myopenpay.com.au/ServiceTraining/JAMServiceImpl.svc/"  ' test server

    Function DR_Query(query As String,
                      ByVal CardNumber As String,
                      Optional ByVal PIN As String = "",
                      Optional ByVal Value As Decimal = 0) As String

        Return ""

    End Function

    ''' <summary>
    ''' Returns the inner text of the first node that has any, searching children of text-less nodes
    ''' recursively. An empty list, or nodes with no text anywhere, give an empty string.
    ''' </summary>
    Function GetNodeValue(ByRef nodeList As Xml.XmlNodeList) As String

        Dim result As String = ""

        ' should only be one node in the list
        ' see if it has an inner text with the data
        For Each node As Xml.XmlNode In nodeList

            ' if node has inner text, save that content
            If Not String.IsNullOrEmpty(node.InnerText) Then
                result = node.InnerText

                ' otherwise, see if it has child nodes, and if so, get recursively
            ElseIf node.HasChildNodes Then
                result = GetNodeValue(node.ChildNodes)

            End If

            ' once we have a result, stop
            If Not String.IsNullOrEmpty(result) Then Exit For
        Next

        Return result

    End Function

    ' Add financial transaction
    ' If undo is True, deduct value
    Function ApplyDR(ByVal JobID As Integer,
                     ByVal IsCreditMemo As Boolean,
                     ByVal PaymentID As Integer,
                     Optional ByVal Undo As Boolean = False) As Boolean

        Return True

    End Function

End Module
