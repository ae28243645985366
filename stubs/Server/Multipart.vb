' Part of the stand-in servers: reads a multipart/form-data body (an upload from the program or a browser) into the request's fields and files.
Imports System.Text
Imports System.Text.RegularExpressions

Namespace StubServer

    Module Multipart
        ''' <summary>
        ''' Each part with a file name goes to R.Files under its field name; each other part is a field.
        ''' </summary>
        Public Sub Read(R As StubRequest)
            Dim B As String = R.ContentType.Split(";"c).Select(Function(P) P.Trim).
                FirstOrDefault(Function(P) P.StartsWith("boundary=", StringComparison.OrdinalIgnoreCase))
            If B Is Nothing Then Exit Sub
            Dim Delim As Byte() = Encoding.ASCII.GetBytes("--" & B.Substring(9).Trim(""""c))
            Dim Body As Byte() = R.Body
            Dim Start As Integer = IndexOf(Body, Delim, 0)
            Do While Start >= 0
                Dim HeadStart As Integer = Start + Delim.Length + 2          ' past the delimiter and its CR LF
                Dim NextAt As Integer = IndexOf(Body, Delim, HeadStart)
                If NextAt < 0 Then Exit Do
                Dim HeadEnd As Integer = IndexOf(Body, Encoding.ASCII.GetBytes(vbCrLf & vbCrLf), HeadStart)
                If HeadEnd < 0 OrElse HeadEnd > NextAt Then Exit Do
                Dim Head As String = Encoding.UTF8.GetString(Body, HeadStart, HeadEnd - HeadStart)
                Dim Data(Math.Max(NextAt - 2 - (HeadEnd + 4), 0) - 1) As Byte   ' up to the CR LF before the next delimiter
                Array.Copy(Body, HeadEnd + 4, Data, 0, Data.Length)
                Dim Name As String = HeadValue(Head, "name")
                Dim FileName As String = HeadValue(Head, "filename")
                If FileName IsNot Nothing Then
                    R.Files(Name) = New UploadedFile With {.FileName = IO.Path.GetFileName(FileName.Replace("\", "/")), .Data = Data}
                ElseIf Name IsNot Nothing Then
                    R.Fields(Name) = Encoding.UTF8.GetString(Data)
                End If
                Start = NextAt
            Loop
        End Sub

        ''' <summary>
        ''' A parameter of the part's Content-Disposition (name=..., filename=..., quoted or not); Nothing when absent.
        ''' </summary>
        Private Function HeadValue(Head As String, Key As String) As String
            Dim M = Regex.Match(Head, "[;\s]" & Key & "=(""([^""]*)""|([^;\r\n]*))", RegexOptions.IgnoreCase)
            If Not M.Success Then Return Nothing
            Return If(M.Groups(2).Success, M.Groups(2).Value, M.Groups(3).Value.Trim)
        End Function

        Private Function IndexOf(Hay As Byte(), Needle As Byte(), From As Integer) As Integer
            For i = From To Hay.Length - Needle.Length
                Dim j As Integer = 0
                Do While j < Needle.Length AndAlso Hay(i + j) = Needle(j)
                    j += 1
                Loop
                If j = Needle.Length Then Return i
            Next
            Return -1
        End Function
    End Module

End Namespace
