Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.InteropServices
Imports System.Web
Imports Automation.Glob
Imports RtfPipe
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms.Tools.XPMenus
Imports TenTec.Windows.iGridLib

Partial Module UtilModule

	''' <summary>
	''' Splits the text into sentences at a full stop followed by a space or tab, and at each CR-LF
	''' pair, then capitalises each sentence in place. For "hello world. foo bar" the full stop is
	''' at position 12, so positions 1 to 11 form the first sentence and scanning resumes at 14,
	''' giving "Hello world. Foo bar". An explicit EveryWordOpt of True overrides the
	''' DoCapitaliseWord setting; False defers to it.
	''' </summary>
	Public Function Capitalise(what As String, Optional EveryWordOpt As Boolean = False, Optional CheckRTF As Boolean = False) As String

		Dim EveryWord As Boolean
		If EveryWordOpt Then EveryWord = True Else EveryWord = DoCapitaliseWord
		Dim s As String = what
		' Text that is blank or only spaces returns an empty string rather than being passed
		' through.
		If Trim(s) = "" Then Return ""
		Dim startidx As Integer = 1
		Dim endidx As Integer
		For i As Integer = 1 To Len(s)
			If Mid$(s, i, 2) = ". " Or Mid$(s, i, 2) = ".	" Or Mid$(s, i, 2) = vbCrLf Then
				' endidx marks the full stop (or the CR), so the sentence passed on excludes it,
				' and skipping two characters moves past the delimiter pair.
				endidx = i
				CapitaliseSentence(s, startidx, endidx, EveryWord, CheckRTF)
				startidx = endidx + 2
			End If
		Next
		' Any text after the last delimiter, or the whole text when there is no delimiter, is
		' handled as the final sentence.
		If startidx <= Len(s) Then
			endidx = Len(s) + 1
			CapitaliseSentence(s, startidx, endidx, EveryWord, CheckRTF)
		End If
		Return s

	End Function

	''' <summary>
	''' Works on a copy of one sentence, splitting it into words at spaces only, and writes the copy
	''' back over the same span of s. Casing changes never alter length, so positions computed by
	''' the caller stay valid.
	''' </summary>
	Private Sub CapitaliseSentence(ByRef s As String, ByVal sent_beg As Integer, ByVal sent_end As Integer, ByVal EveryWord As Boolean, ByVal CheckRTF As Boolean)

		' s は文を含む全文。sent_beg と sent_end は文の先頭位置と終了位置の次の位置を示す。

		Dim sentence As String = Mid$(s, sent_beg, sent_end - sent_beg)

		Dim word_beg As Integer = 1 'the beginning position of the word
		Dim word_end As Integer 'the end position of the word
		Dim inside_word As Boolean = False 'A parameter to determine whether or not it's inside the word
		Dim first_word As Boolean = True

		For i As Integer = 1 To Len(sentence)

			'When it comes to the header of the word
			If Mid$(sentence, i, 1) <> " " And inside_word = False Then
				inside_word = True
				word_beg = i
			End If

			If Mid$(sentence, i, 1) = " " And inside_word = True Then

				word_end = i
				Dim skip_word As Boolean = False

				' When the text may contain RTF, a word starting with a brace or backslash is left
				' untouched as markup.
				If CheckRTF Then
					Dim s1 As String = Mid$(sentence, word_beg, word_end - word_beg)
					If Left(s1, 1) = "{" Or Left(s1, 1) = "\" Then
						skip_word = True
					End If
				End If

				If Not skip_word Then CapitaliseWord(sentence, word_beg, word_end, first_word, EveryWord)
				word_beg = word_end + 1
				inside_word = False
				' A skipped markup word does not count as the first word, so the first real word
				' after leading RTF codes still gets its capital.
				If Not skip_word Then first_word = False

			End If

		Next i

		' The last word has no trailing space to end it inside the loop, so it is handled here
		' after skipping any run of spaces left at the end.
		If word_beg <= Len(sentence) Then

			Do
				If Mid$(sentence, word_beg, 1) = " " Then
					word_beg += 1
				Else
					Exit Do
				End If
			Loop

			word_end = Len(sentence) + 1

			If word_beg < word_end Then
				Dim skip_word As Boolean = False
				If CheckRTF Then
					Dim s2 As String = Mid$(sentence, word_beg, word_end - word_beg)
					If Left(s2, 1) = "{" Or Left(s2, 1) = "\" Then
						skip_word = True
					End If
				End If
				If Not skip_word Then CapitaliseWord(sentence, word_beg, word_end, first_word, EveryWord)
			End If
		End If

		Mid$(s, sent_beg, sent_end - sent_beg) = sentence ' Copy the sentence including the word

	End Sub
	Private Sub CapitaliseWord(ByRef sentence As String, ByVal word_beg As Integer, ByVal word_end As Integer, ByVal FirstWord As Boolean, ByVal EveryWord As Boolean)

		' Words starting with http or www (ignoring case) keep their original casing.
		Dim word As String = Mid$(sentence, word_beg, word_end - word_beg) 'Obtain one word
		' Do not Capitalise *hyperlink*
		If LCase(Left(LTrim(word), 4)) = "http" Or LCase(Left(LTrim(word), 3)) = "www" Then Exit Sub
		' "word" is copied and returned the word only
		word = Left$(word, 1) & LCase$(Right$(word, Len(word) - 1)) ' Shape his appearance to mixed case
		' The whole word is lowercased, so existing capitals such as acronyms are lost; only the
		' first letter is raised again, and only for the first word or when every word is
		' capitalised.
		word = LCase(word)
		If FirstWord Or EveryWord Then word = UCase$(Left$(word, 1)) & Right$(word, Len(word) - 1)
		Mid$(sentence, word_beg, word_end - word_beg) = word ' Copy the word including the sentence String

	End Sub

	''' <summary>
	''' Returns an empty string for an invalid ID and "???" when the code is not found, either by a
	''' direct query or by searching the cached TaxCodeInfo list.
	''' </summary>
	Public Function GetTaxCode(tcid As Integer, Optional DBQuery As Boolean = False) As String

		If Not ValidID(tcid) Then Return ""

		If DBQuery Then

			Dim dt As DataTable = MySQLGetDataTable("Select TaxCode from TaxCodes WHERE TaxCodeID = " & tcid, False)
			Dim code As String
			If DTHasResults(dt, False) Then
				code = dt.Rows(0)("TaxCode")
			Else
				code = "???"
			End If
			CleanupDT(dt)
			Return code

		Else

			For Each A As TaxCodeInfoClass In TaxCodeInfo
				If A.TaxCodeID = tcid Then
					Return A.TaxCode
				End If
			Next

		End If

		Return "???"

	End Function
	''' <summary>
	''' Logs a change to a record in the Changes table, with the client machine name and current
	''' user, then prunes older entries for the same mode and record. With ApplySQL supplied, both
	''' statements are only appended to the caller's batch and run when the caller executes it;
	''' otherwise they run immediately as one batch.
	''' </summary>
	Public Sub RecordChange(mode As PickMode, RecordID As Integer, Action As Integer, Optional ByRef ApplySQL As String = "n/a")

		Dim BatchSQL As String = ""  ' only used when not using ApplySQL
		Dim sql As String
		Dim es As String
		Dim HostName As String

		If Not IsNumeric(RecordID) Then Exit Sub
		If mode = PickMode.PM_NotSet Then Exit Sub

		HostName = GetAutomationClientName()
		es = CurrentUsername
		sql = "INSERT INTO Changes (Mode,ID,Action,MID,User) VALUES (" & mode & "," & RecordID & "," & Action & "," & CreateMySQLQueryString(HostName) & "," & CreateMySQLQueryString(es) & ")"

		If ApplySQL <> "n/a" Then
			AddToBatchSQL(sql, ApplySQL, False, False)
			' The delete must follow the insert in the same batch so that LAST_INSERT_ID() refers
			' to the new row. If the new ChangeID is 50, rows for this record with IDs below 40
			' are removed; the cut-off is by ID distance, not by a count of rows kept.
			sql = "DELETE FROM Changes WHERE Mode = " & mode & " AND ID = " & RecordID & " AND ChangeID < CAST(LAST_INSERT_ID() AS SIGNED) - 10"
			AddToBatchSQL(sql, ApplySQL, False, False)
		Else
			AddToBatchSQL(sql, BatchSQL, False, False)
			sql = "DELETE FROM Changes WHERE Mode = " & mode & " AND ID = " & RecordID & " AND ChangeID < CAST(LAST_INSERT_ID() AS SIGNED) - 10"
			AddToBatchSQL(sql, BatchSQL, False, False)
			MySQLExecute(BatchSQL, True, "", False)
		End If

	End Sub
	''' <summary>
	''' Rebuilds the global source list from the database, ordered by name, clearing it first so a
	''' failed or empty query leaves it empty.
	''' </summary>
	Public Sub RememberSources()

		SourceData.Clear()
		Dim dt As DataTable = MySQLGetDataTable("Select * from Sources ORDER BY Source", False)
		If DTHasResults(dt, False) Then
			For i As Integer = 0 To dt.Rows.Count - 1
				Dim a As GenericDataType = New GenericDataType(dt.Rows(i)("SourceID"), dt.Rows(i)("Source"), 0)
				SourceData.Add(a)
			Next
		End If
		CleanupDT(dt)

	End Sub
	''' <summary>
	''' Hidden employees are excluded, and each entry is shown as "Last, First".
	''' </summary>
	Public Sub RememberEmployees()

		EmployeeData.Clear()
		Dim dt As DataTable = MySQLGetDataTable("Select * from Employees WHERE Hidden = False ORDER BY ELastName,EFirstName", False)
		If DTHasResults(dt, False) Then
			For i As Integer = 0 To dt.Rows.Count - 1
				Dim a As GenericDataType = New GenericDataType(dt.Rows(i)("EmployeeID"), dt.Rows(i)("ELastName") & ", " & dt.Rows(i)("EFirstName"), 0)
				EmployeeData.Add(a)
			Next
		End If
		CleanupDT(dt)

	End Sub
	''' <summary>
	''' The card surcharge is kept as the third value of each entry, where the other lists store
	''' zero.
	''' </summary>
	Public Sub RememberCardTypes()

		CardTypeData.Clear()
		Dim dt As DataTable = MySQLGetDataTable("Select * FROM CardTypes ORDER BY CardType", False)
		If DTHasResults(dt, False) Then
			For i As Integer = 0 To dt.Rows.Count - 1
				Dim a As GenericDataType = New GenericDataType(dt.Rows(i)("CardTypeID"), dt.Rows(i)("CardType"), dt.Rows(i)("Surcharge"))
				CardTypeData.Add(a)
			Next
		End If
		CleanupDT(dt)

	End Sub
	Public Sub ClearChanges()
		MySQLExecute("DELETE FROM Changes", False, "", False)
	End Sub
	''' <summary>
	''' Every mode in the range is reset to zero first, so modes with no rows in Changes end at
	''' zero. Those that have rows are then set to their highest ChangeID.
	''' </summary>
	Public Sub InitChanges()

		For i As PickMode = PickMode.PM_Clients To PickMode.PM_DisplayCat - 1
			SetLastChangeID(i, 0)
		Next

		Dim dt As DataTable = MySQLGetDataTable("select Mode,Max(ChangeID) as`Last` FROM Changes GROUP BY Mode", False)
		If DTHasResults(dt, False) Then
			For i As Integer = 0 To dt.Rows.Count - 1
				SetLastChangeID(GetInteger(dt.Rows(i)("Mode")), GetInteger(dt.Rows(i)("Last")))
			Next
		End If
		CleanupDT(dt)

	End Sub
	''' <summary>
	''' Refreshes the cached last ChangeID for a single mode from the database, or sets it to zero
	''' if the query returns no rows.
	''' </summary>
	Public Sub InitChange(mode As PickMode)

		Dim dt As DataTable = MySQLGetDataTable("Select Max(ChangeID) as `Last` FROM Changes WHERE Mode = " & mode, False)
		If DTHasResults(dt, False) Then
			SetLastChangeID(mode, GetInteger(dt.Rows(0)("Last")))
		Else
			SetLastChangeID(mode, 0)
		End If
		CleanupDT(dt)

	End Sub
	Public Function GetLastChangeID(mode As PickMode) As Integer

		' Creating a zero entry for an unseen mode means this returns zero for it and the entry
		' exists from then on.
		ChangeIDIsThere(mode, True)

		For Each A In LastChanges
			If A.mode = mode Then
				Return A.ChangeID
			End If
		Next

		Return 0

	End Function
	Public Sub SetLastChangeID(mode As PickMode, ChangeID As Integer)

		' The entry is created first if missing, so the loop below is sure to find one to update.
		ChangeIDIsThere(mode, True)

		For Each C In LastChanges
			If C.mode = mode Then
				C.ChangeID = ChangeID
				Exit Sub
			End If
		Next

	End Sub
	''' <summary>
	''' Reports whether the cache has an entry for the mode; with Init set it adds a zero entry and
	''' always reports True.
	''' </summary>
	Public Function ChangeIDIsThere(mode As PickMode, Init As Boolean) As Boolean

		For Each C In LastChanges
			If C.mode = mode Then
				Return True
			End If
		Next

		If Init Then
			Dim C As LastChangeType = New LastChangeType(mode, 0)
			LastChanges.Add(C)
			Return True
		End If
		Return False

	End Function
	''' <summary>
	''' Reads the newest ChangeID for the mode directly from the database, unlike GetLastChangeID,
	''' which reads the cached value.
	''' </summary>
	Public Function GetLastModeChange(mode As PickMode) As Integer

		Dim ret As Integer = 0

		Dim dt As DataTable = MySQLGetDataTable("Select ChangeID FROM Changes WHERE Mode = " & mode & " ORDER BY ChangeID DESC LIMIT 1", False)
		If DTHasResults(dt, False) Then
			ret = dt.Rows(0)("ChangeID")
		End If
		CleanupDT(dt)

		Return ret

	End Function
	Public Function GetLastRecordChangeID(mode As PickMode, RecordID As Integer) As Integer

		Dim ret As Integer = 0

		' Invalid record IDs return zero without querying.
		If Not ValidID(RecordID) Then Return 0

		Dim dt As DataTable = MySQLGetDataTable("Select ChangeID FROM Changes WHERE Mode = " & mode & " AND ID = " & RecordID & " ORDER BY ChangeID DESC LIMIT 1", False)
		If DTHasResults(dt, False) Then
			ret = dt.Rows(0)("ChangeID")
		End If
		CleanupDT(dt)

		Return ret

	End Function
	Public Function MyDirectoryClear(TheDirectory As String) As Boolean		' perform 'rm -rf $TheDirectory'

		Try
			' The existing folder is removed with all its contents before an empty one is created;
			' any exception gives False.
			If Directory.Exists(TheDirectory) Then Directory.Delete(TheDirectory, True)
			Directory.CreateDirectory(TheDirectory)
			Return True
		Catch ex As Exception
		End Try
		Return False

	End Function
	Public Function MyDirectoryCreate(TheDirectory As String) As Boolean

		Try
			If Not MyDirectoryExists(TheDirectory) Then Directory.CreateDirectory(TheDirectory)
			Return True
		Catch ex As Exception
		End Try
		Return False

	End Function
	Public Function MyDirectoryExists(TheDirectory As String) As Boolean
		Try
			Return Directory.Exists(TheDirectory)
		Catch ex As Exception
		End Try
		Return False
	End Function
	Public Function MyDirectoryDelete(TheDirectory As String) As Boolean
		Try
			If Not Directory.Exists(TheDirectory) Then Return True
			' The delete is not recursive, so a folder that still holds files or subfolders throws
			' and gives False. A missing folder counts as success.
			Directory.Delete(TheDirectory)
			Return True
		Catch ex As Exception
		End Try
		Return False
	End Function
	Public Function MyFileExists(FilePath As String) As Boolean
		Try
			Return File.Exists(FilePath)
		Catch ex As Exception
		End Try
		Return False
	End Function
	Public Function MyFileCopy(Source As String, Destination As String, Optional quiet As Boolean = False) As Boolean

		Try
			' An existing destination file is overwritten.
			FileIO.FileSystem.CopyFile(Source, Destination, True)
			Return True
		Catch ex As Exception
			If Not quiet Then HandleException(ex, "while attempting to copy '" & Source & "' to '" & Destination & "'", "", "MyFileCopy")
		End Try
		Return False

	End Function
	''' <summary>
	''' Copies only the top-level files, not subfolders. It keeps going after a failed copy, and the
	''' result is False if any copy failed.
	''' </summary>
	Public Function CopyAllFiles(sourceFolder As String, destinationFolder As String) As Boolean		' copy all files from source folder to destination folder.

		Dim Success As Boolean = True
		If Not MyDirectoryExists(destinationFolder) Then MyDirectoryCreate(destinationFolder)

		' Get all files in the source folder
		Dim files As String() = Directory.GetFiles(sourceFolder)

		' Copy each file to the destination folder
		For Each file As String In files

			' Get the file name without the path
			Dim fileName As String = Path.GetFileName(file)

			' Create the destination file path
			Dim destinationFile As String = Path.Combine(destinationFolder, fileName)

			' Copy errors are always reported here, since quiet is passed as False.
			If Not MyFileCopy(file, destinationFile, False) Then Success = False

		Next

		Return Success

	End Function
	Public Function MyFileDelete(path As String, Optional quiet As Boolean = False) As Boolean
		Try
			' A file that does not exist counts as successfully deleted.
			If MyFileExists(path) Then File.Delete(path)
			Return True
		Catch ex As Exception
			If Not quiet Then HandleException(ex, "while attempting to delete '" & path & "'", "", "MyFileDelete")
		End Try
		Return False
	End Function
	''' <summary>
	''' Returns bare file names without their paths, or an empty list if the folder does not exist.
	''' </summary>
	Public Function GetFilenamesInFolder(fpath As String) As List(Of String)

		Dim ret = New List(Of String)
		If MyDirectoryExists(fpath) Then

			Dim files As String() = Directory.GetFiles(fpath)

			For Each file As String In files
				Dim fileName As String = Path.GetFileName(file)
				ret.Add(fileName)
			Next

		End If
		Return ret

	End Function
	''' <summary>
	''' Appends a value to an accumulating text, with an optional prefix, line break and indent. For
	''' example, with tothat "A", thisthing "B", extra "x: " and spaces 2, the result is "A", CR-LF,
	''' then "  x: B". An empty value is replaced by a row of dots, or else underscores, if either
	''' count is given; otherwise nothing is appended.
	''' </summary>
	Public Sub AddToString(thisthing As Object, ByRef tothat As String, Optional extra As String = "", Optional spaces As Integer = 0, Optional newline As Boolean = True, Optional Max As Integer = 0, Optional dots As Integer = 0, Optional und As Integer = 0)

		Dim st As String = ""

		If thisthing IsNot Nothing Then st = thisthing.ToString()

		If st = "" And dots <> 0 Then st = StrDup(dots, ".")
		If st = "" And und <> 0 Then st = StrDup(und, "_")

		If st <> "" Then
			' Separators are added only when there is already text, so the first item never starts
			' with a line break or indent.
			If tothat <> "" And newline Then tothat = tothat & vbCrLf
			If tothat <> "" And spaces > 0 Then tothat = tothat & Space(spaces)
			tothat = tothat & extra & st
			' Max truncates the whole accumulated text, not just the part appended.
			If Max > 0 AndAlso Len(tothat) > Max Then tothat = Left(tothat, Max)
		End If

	End Sub
	Public Function Flatten(s As String) As String
		' CR-LF is replaced before lone LF and CR, so each line break becomes one space rather
		' than two.
		Return Replace(Replace(Replace(s, vbCrLf, " "), vbLf, " "), vbCr, " ")
	End Function
	Public Function NoCRLF(s As String) As String
		Return Replace(Replace(Replace(s, vbCrLf, ""), vbLf, ""), vbCr, "")
	End Function
	Public Function DoubleQuotesOut(s As String) As String
		Return Replace(s, Chr(34), "'")
	End Function
	''' <summary>
	''' Loads labour services (codes starting with LAB) with their three price levels as both
	''' tax-inclusive and tax-exclusive figures.
	''' </summary>
	Public Sub GetLabourRates()

		LabourRate.Clear()
		Dim dt As DataTable = MySQLGetDataTable("Select Code,ServiceID,Price1,Price2,Price3,TaxIncluded,Rate from Services LEFT JOIN TaxCodes ON Services.TaxCodeID = TaxCodes.TaxCodeID WHERE Code LIKE 'LAB%'", False)
		If DTHasResults(dt, False) Then
			For i As Integer = 0 To dt.Rows.Count - 1
				Dim x As New LabourRateType() With {.Code = dt.Rows(i)("Code"), .ServiceID = dt.Rows(i)("ServiceID")}
				x.RateInc(1) = dt.Rows(i)("Price1")
				x.RateInc(2) = dt.Rows(i)("Price2")
				x.RateInc(3) = dt.Rows(i)("Price3")
				x.RateEx(1) = dt.Rows(i)("Price1")
				x.RateEx(2) = dt.Rows(i)("Price2")
				x.RateEx(3) = dt.Rows(i)("Price3")
				' Prices stored with tax included have the tax amount subtracted to give the
				' ex-tax rate. Otherwise tax is price times Rate, rounded by GetCurrency and
				' added, so a price of 100 at a rate of 0.15 gives 115.
				If GetBoolean(dt.Rows(i)("TaxIncluded")) Then
					x.RateEx(1) -= CalcTaxAmt(x.RateEx(1), GetDecimal(dt.Rows(i)("Rate")))
					x.RateEx(2) -= CalcTaxAmt(x.RateEx(2), GetDecimal(dt.Rows(i)("Rate")))
					x.RateEx(3) -= CalcTaxAmt(x.RateEx(3), GetDecimal(dt.Rows(i)("Rate")))
				Else
					x.RateInc(1) += GetCurrency(x.RateInc(1) * GetDecimal(dt.Rows(i)("Rate")))
					x.RateInc(2) += GetCurrency(x.RateInc(2) * GetDecimal(dt.Rows(i)("Rate")))
					x.RateInc(3) += GetCurrency(x.RateInc(3) * GetDecimal(dt.Rows(i)("Rate")))
				End If
				LabourRate.Add(x)
			Next
		End If
		CleanupDT(dt)

	End Sub
	Public Function Prepare(Instruction As String) As String
		' Removes every CR and LF, so lines are joined without a space, then trims the ends.
		Return Trim(Replace(Replace(Instruction, vbCr, ""), vbLf, ""))
	End Function
	Public Function MyReadFile(fpath As String) As String

		Try
			Dim s As String = ""
			' A missing file yields an empty string rather than an error; read failures are
			' reported and also yield an empty string.
			If MyFileExists(fpath) Then s = File.ReadAllText(fpath)
			Return s
		Catch ex As Exception
			HandleException(ex, "while reading file: '" & fpath & "'", "", "MyReadFile")
			Return ""
		End Try

	End Function
	Public Function MyWriteFile(fpath As String, what As String, Optional NoCR As Boolean = False) As Boolean

		Try
			File.WriteAllText(fpath, what)
			Return True
		Catch ex As Exception
			HandleException(ex, "while writing to file: '" & fpath & "'", "", "MyWriteFile")
		End Try
		Return False

	End Function
	Public Function MyRound(amt As Decimal) As Decimal

		Try
			' Rounds by formatting as a currency string and parsing it back with GetCurrency; any
			' failure returns zero.
			Return GetCurrency(Format(amt, "Currency"))
		Catch ex As Exception
		End Try
		Return 0

	End Function
	Public Function MyQRound(Q As Double) As Double

		Try
			' Rounds to two decimal places by formatting with "0.00" and parsing back; any failure
			' returns zero.
			Return GetDouble(Format(Q, "0.00"))
		Catch ex As Exception
		End Try
		Return 0.0

	End Function
	''' <summary>
	''' Returns an empty string for an invalid ID and "???" when the query finds no pay type.
	''' </summary>
	Public Function GetPayType(pt As Integer) As String

		Dim dt As DataTable = Nothing

		If Not ValidID(pt) Then Return ""

		If MySQLQuickQuery("SELECT PayType FROM PayTypes WHERE PayTypeID = " & pt, dt, False) Then
			Dim code As String
			code = dt.Rows(0)("PayType")
			CleanupDT(dt)
			Return code
		Else
			CleanupDT(dt)
			Return "???"
		End If

	End Function

End Module
