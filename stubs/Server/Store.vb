' Part of the stand-in servers: the data folder that holds what the stand-in services keep, one subfolder per service, and the record files they write and read.
Imports System.IO
Imports System.Text

Namespace StubServer

    ''' <summary>
    ''' One record file: a "Name: value" line per field, then a blank line and the body text as it came.
    ''' </summary>
    Public Class StubRecord
        Public Fields As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Public Body As String = ""

        Public Function Field(Name As String) As String
            Dim V As String = Nothing
            Return If(Fields.TryGetValue(Name, V), V, "")
        End Function
    End Class

    Module Store
        ' The field and record separators of the answers that the program splits into records.
        Public Const MidSep As String = "<<==::MID::==>>"
        Public Const EndSep As String = "<<==::END::==>>"
        Private Seq As Integer
        Private ReadOnly SeqLock As New Object

        ''' <summary>
        ''' The folder of a service under the data folder, made when missing. Folder("sms", "sent")
        ''' gives {data}/sms/sent.
        ''' </summary>
        Public Function Folder(ParamArray Parts As String()) As String
            Dim P As String = Path.Combine({DataRoot}.Concat(Parts).ToArray)
            Directory.CreateDirectory(P)
            Return P
        End Function

        ''' <summary>
        ''' A new name that sorts by time: UTC time to the millisecond and a running number.
        ''' </summary>
        Public Function NewId() As String
            SyncLock SeqLock
                Seq += 1
                Return DateTime.UtcNow.ToString("yyyyMMdd-HHmmssfff") & "-" & Seq.ToString("0000")
            End SyncLock
        End Function

        ''' <summary>
        ''' Writes {FolderPath}/{Id}.txt. Line breaks inside a field value become spaces; the body is kept as it is.
        ''' </summary>
        Public Function WriteRecord(FolderPath As String, Id As String, Fields As IEnumerable(Of KeyValuePair(Of String, String)), Optional Body As String = "") As String
            Dim SB As New StringBuilder
            For Each F In Fields
                SB.Append(F.Key).Append(": ").Append(If(F.Value, "").Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ")).Append(vbLf)
            Next
            SB.Append(vbLf).Append(Body)
            Dim FileName As String = Path.Combine(FolderPath, Id & ".txt")
            File.WriteAllText(FileName, SB.ToString, New UTF8Encoding(False))
            Return FileName
        End Function

        ''' <summary>
        ''' Reads a file written by WriteRecord; Nothing when there is none.
        ''' </summary>
        Public Function ReadRecord(FileName As String) As StubRecord
            If Not File.Exists(FileName) Then Return Nothing
            Dim Text As String = File.ReadAllText(FileName, Encoding.UTF8)
            Dim R As New StubRecord
            Dim Cut As Integer = Text.IndexOf(vbLf & vbLf, StringComparison.Ordinal)
            Dim Head As String = If(Cut < 0, Text, Text.Substring(0, Cut))
            If Cut >= 0 Then R.Body = Text.Substring(Cut + 2)
            For Each Line In Head.Split(CChar(vbLf))
                Dim C As Integer = Line.IndexOf(": ", StringComparison.Ordinal)
                If C > 0 Then R.Fields(Line.Substring(0, C)) = Line.Substring(C + 2)
            Next
            Return R
        End Function

        ''' <summary>
        ''' Appends one line of tab-separated values to {FolderPath}/{FileName}, tabs and line breaks
        ''' inside a value becoming spaces.
        ''' </summary>
        Public Sub AppendLine(FolderPath As String, FileName As String, ParamArray Values As String())
            Dim Clean = Values.Select(Function(V) If(V, "").Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " "))
            SyncLock SeqLock
                File.AppendAllText(Path.Combine(FolderPath, FileName), String.Join(vbTab, Clean) & vbLf, New UTF8Encoding(False))
            End SyncLock
        End Sub

        ''' <summary>
        ''' Writes a record read by ReadRecord (after changing its fields) back to its file.
        ''' </summary>
        Public Sub SaveRecord(FileName As String, R As StubRecord)
            WriteRecord(Path.GetDirectoryName(FileName), Path.GetFileNameWithoutExtension(FileName), R.Fields, R.Body)
        End Sub

        ''' <summary>
        ''' The next number for a new {n}.txt in a folder: one more than the highest there (from 1).
        ''' </summary>
        Public Function NextNumber(FolderPath As String) As Integer
            SyncLock SeqLock
                Dim N As Integer = 0
                For Each F In Directory.GetFiles(FolderPath, "*.txt")
                    Dim V As Integer
                    If Integer.TryParse(Path.GetFileNameWithoutExtension(F), V) Then N = Math.Max(N, V)
                Next
                Dim Id As Integer = N + 1
                File.WriteAllText(Path.Combine(FolderPath, Id & ".txt"), "")   ' taken at once, filled by the caller
                Return Id
            End SyncLock
        End Function

        ''' <summary>
        ''' The rows of a tab-separated list that a test or a user keeps: blank lines and lines
        ''' starting with "#" are skipped; none when there is no such file.
        ''' </summary>
        Public Function ReadTable(FileName As String) As List(Of String())
            If Not File.Exists(FileName) Then Return New List(Of String())
            Return File.ReadAllLines(FileName, Encoding.UTF8).Where(Function(L) L.Trim <> "" And Not L.StartsWith("#")).
                Select(Function(L) L.Split(CChar(vbTab)).Select(Function(C) C.Trim).ToArray).ToList
        End Function

        ''' <summary>
        ''' The file Name in FolderPath as it is (Nothing, a 404, when there is none or the name is not a plain file name).
        ''' </summary>
        Public Function DownloadFrom(FolderPath As String, Name As String) As Object
            If SafeName(Name) = "" Then Return Nothing
            Return StubAnswer.FromFile(Path.Combine(FolderPath, Name))
        End Function

        ''' <summary>
        ''' True for a number of digits only (an ID the program sends).
        ''' </summary>
        Public Function IsID(Text As String) As Boolean
            Return Text <> "" AndAlso Text.All(Function(C) C >= "0"c And C <= "9"c)
        End Function

        ''' <summary>
        ''' A name fit to be one file or folder name (no path, no "..", no control codes); "" when not.
        ''' </summary>
        Public Function SafeName(Name As String) As String
            If Name Is Nothing OrElse Name.Trim = "" OrElse Name = "." OrElse Name = ".." Then Return ""
            If Name.IndexOfAny(Path.GetInvalidFileNameChars.Concat({"/"c, "\"c, ":"c}).ToArray) >= 0 Then Return ""
            Return Name
        End Function

        ''' <summary>
        ''' The folder name for a site of an organisation: "{OrgID}-{SiteID}" from the request's fields.
        ''' </summary>
        Public Function SiteKey(R As StubRequest) As String
            Return SafeName(R.Field("OrgID") & "-" & R.Field("SiteID"))
        End Function

        ''' <summary>
        ''' The name/value pairs of the given fields of a request, in that order.
        ''' </summary>
        Public Function Pairs(R As StubRequest, ParamArray Names As String()) As List(Of KeyValuePair(Of String, String))
            Return Names.Select(Function(N) New KeyValuePair(Of String, String)(N, R.Field(N))).ToList
        End Function
    End Module

End Namespace
