' Part of the stand-in servers: the plain HTML pages that the stand-in services show in a browser (the program hands their URLs to the system's opener).
Imports System.Web

Namespace StubServer

    Module WebPage
        ''' <summary>
        ''' A whole page with a title and a body written in HTML.
        ''' </summary>
        Public Function Page(Title As String, BodyHtml As String, Optional Status As Integer = 200) As StubAnswer
            Return StubAnswer.Text("<!DOCTYPE html>" & vbLf & "<html><head><meta charset=""utf-8""><title>" & Enc(Title) & "</title></head>" & vbLf &
                                   "<body><h1>" & Enc(Title) & "</h1>" & vbLf & BodyHtml & vbLf & "</body></html>" & vbLf, "text/html", Status)
        End Function

        Public Function Enc(Text As String) As String
            Return HttpUtility.HtmlEncode(If(Text, ""))
        End Function

        ''' <summary>
        ''' A table: one header row and one row per entry, each cell already written in HTML.
        ''' </summary>
        Public Function Table(Headings As IEnumerable(Of String), Rows As IEnumerable(Of IEnumerable(Of String))) As String
            Return "<table border=""1"" cellpadding=""4""><tr>" & String.Concat(Headings.Select(Function(H) "<th>" & Enc(H) & "</th>")) & "</tr>" & vbLf &
                   String.Concat(Rows.Select(Function(Row) "<tr>" & String.Concat(Row.Select(Function(C) "<td>" & C & "</td>")) & "</tr>" & vbLf)) & "</table>"
        End Function

        ''' <summary>
        ''' An input of a form: a one-line text box, or a text area when Lines is above 1.
        ''' </summary>
        Public Function Input(Name As String, Value As String, Optional Lines As Integer = 1, Optional Size As Integer = 30) As String
            If Lines > 1 Then Return "<textarea name=""" & Enc(Name) & """ rows=""" & Lines & """ cols=""" & Size * 2 & """>" & Enc(Value) & "</textarea>"
            Return "<input name=""" & Enc(Name) & """ value=""" & Enc(Value) & """ size=""" & Size & """>"
        End Function

        Public Function Hidden(Name As String, Value As String) As String
            Return "<input type=""hidden"" name=""" & Enc(Name) & """ value=""" & Enc(Value) & """>"
        End Function
    End Module

End Namespace
