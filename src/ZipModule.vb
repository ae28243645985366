' Extracts a zip archive's files into a target folder, creating folders as needed, overwriting
' existing files and rejecting any entry that resolves outside the folder. Success comes back as
' True together with the first extracted file's archive path through FirstFilename. Any exception
' goes to HandleException and returns False.
Imports System.IO
Imports System.IO.Compression

Module ZipModule
	Public Function DoUnZip(ZipPath As String, ToFolder As String, ByRef FirstFilename As String) As Boolean
		Try
			If Not Directory.Exists(ToFolder) Then
				Directory.CreateDirectory(ToFolder)
			End If

			Dim basePath As String = Path.GetFullPath(ToFolder)
			' The trailing separator keeps the prefix check exact, so with base "C:\out\" a
			' resolved "C:\out2\a.txt" fails instead of matching "C:\out".
			If Not basePath.EndsWith(Path.DirectorySeparatorChar) Then
				basePath &= Path.DirectorySeparatorChar
			End If

			Using archive As ZipArchive = ZipFile.OpenRead(ZipPath)
				Dim firstentry As ZipArchiveEntry = Nothing
				For Each entry As ZipArchiveEntry In archive.Entries
					Dim filePath As String = Path.GetFullPath(Path.Combine(basePath, entry.FullName))
					If Not filePath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase) Then
						Throw New IOException("Zip entry is outside the target folder: " & entry.FullName)
					End If
					Dim directoryPath As String = Path.GetDirectoryName(filePath)

					' Create the directory if it does not exist. 
					If Not Directory.Exists(directoryPath) Then
						Directory.CreateDirectory(directoryPath)
					End If

					' Extract the file - if it's not just a directory.
					If entry.Name <> String.Empty Then
						ZipFileExtensions.ExtractToFile(entry, filePath, True)

						If firstentry Is Nothing Then
							firstentry = entry
							FirstFilename = entry.FullName
						End If
					End If
				Next
			End Using
			Return True
		Catch ex As Exception
			HandleException(ex, "while unzippping", "ZipFile = " & ZipPath, "DoUnZip")
			' Files extracted before the failure stay on disk, but the caller gets an empty name.
			FirstFilename = String.Empty
			Return False
		End Try
	End Function
End Module
