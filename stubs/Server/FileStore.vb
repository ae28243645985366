' Part of the stand-in servers: the file folders that the online file services keep (site pictures, job files, uploads, backups): listing, download with thumbnails, upload, removal and imprinting a picture with text.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO

Namespace StubServer

    Module FileStore
        ''' <summary>
        ''' The files of a folder as the program's GetSubmission reads them: "*", "SUCCESS", then
        ''' "FILE", name, size in bytes for each file by name (one per line, ending in a line break).
        ''' </summary>
        Public Function ListAnswer(Dir As String) As String
            Dim Lines As New List(Of String) From {"*", "SUCCESS"}
            For Each F In Directory.GetFiles(Dir).OrderBy(Function(N) N, StringComparer.Ordinal)
                Lines.AddRange({"FILE", Path.GetFileName(F), CStr(New FileInfo(F).Length)})
            Next
            Return String.Join(vbLf, Lines) & vbLf
        End Function

        ''' <summary>
        ''' Rest "{name}" answers the file, "thumbnail/{name}" a picture of it at most 100 by 120
        ''' pixels in its own format (Nothing, a 404, when there is no such file).
        ''' </summary>
        Public Function Download(Dir As String, Rest As String) As Object
            If Not Rest.StartsWith("thumbnail/") Then Return DownloadFrom(Dir, Rest)
            Dim Name As String = Rest.Substring(10)
            If SafeName(Name) = "" OrElse Not File.Exists(Path.Combine(Dir, Name)) Then Return Nothing
            Using Img As Image = Image.FromFile(Path.Combine(Dir, Name))
                Dim Scale As Double = Math.Min(1, Math.Min(100 / Img.Width, 120 / Img.Height))
                Using Thumb As New Bitmap(Img, Math.Max(1, CInt(Img.Width * Scale)), Math.Max(1, CInt(Img.Height * Scale)))
                    Return ImageBytes(Thumb, Img.RawFormat)
                End Using
            End Using
        End Function

        ''' <summary>
        ''' Stores the uploaded file of the field FieldName in Dir under its own name. Answers "OK" or an error text.
        ''' </summary>
        Public Function Save(Dir As String, R As StubRequest, FieldName As String) As String
            Dim U As UploadedFile = Nothing
            If Not R.Files.TryGetValue(FieldName, U) Then Return "No file was sent (" & FieldName & ")."
            If SafeName(U.FileName) = "" Then Return "Invalid file name: " & U.FileName
            If U.Data.Length = 0 Then Return "The file is empty."
            File.WriteAllBytes(Path.Combine(Dir, U.FileName), U.Data)
            Return "OK"
        End Function

        ''' <summary>
        ''' Removes the file Name from Dir. Answers "OK" or an error text.
        ''' </summary>
        Public Function Remove(Dir As String, Name As String) As String
            If SafeName(Name) = "" OrElse Not File.Exists(Path.Combine(Dir, Name)) Then Return "No such file: " & Name
            File.Delete(Path.Combine(Dir, Name))
            Return "OK"
        End Function

        ''' <summary>
        ''' Writes Text onto the foot of the picture Name in Dir (jpg or png), in place. Answers "OK" or an error text.
        ''' </summary>
        Public Function Imprint(Dir As String, Name As String, Text As String) As String
            Dim F As String = Path.Combine(Dir, Name)
            If SafeName(Name) = "" OrElse Not File.Exists(F) Then Return "No such file: " & Name
            If Not {".jpg", ".png"}.Contains(Path.GetExtension(Name).ToLowerInvariant) Then Return "Only jpg or png files can be imprinted: " & Name
            Dim Bytes As Byte()
            Using Img As New Bitmap(New MemoryStream(File.ReadAllBytes(F)))
                Using Canvas As New Bitmap(Img), G As Graphics = Graphics.FromImage(Canvas), Font As New Font(FontFamily.GenericSansSerif, Math.Max(8, Img.Height \ 25), GraphicsUnit.Pixel)
                    Dim Size As SizeF = G.MeasureString(Text, Font)
                    Dim Y As Single = Canvas.Height - Size.Height - 4
                    G.FillRectangle(Brushes.Black, 0, Y - 2, Size.Width + 8, Size.Height + 4)
                    G.DrawString(Text, Font, Brushes.White, 4, Y)
                    Bytes = ImageBytes(Canvas, Img.RawFormat)
                End Using
            End Using
            File.WriteAllBytes(F, Bytes)
            Return "OK"
        End Function

        Private Function ImageBytes(Img As Image, Format As ImageFormat) As Byte()
            Using MS As New MemoryStream
                Img.Save(MS, If(Format.Equals(ImageFormat.Jpeg), ImageFormat.Jpeg, ImageFormat.Png))
                Return MS.ToArray
            End Using
        End Function
    End Module

End Namespace
