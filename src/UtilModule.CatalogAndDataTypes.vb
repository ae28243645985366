Imports TenTec.Windows.iGridLib

Partial Module UtilModule

	Private Function GetFilterString(FilterType As Integer) As String
		' Compile filters as a string for the Windows FileDialog functions
		Select Case FilterType
			Case 1
				Return "Automation databases (*.adb)|*.adb"
			Case 3
				Return "All Files (*.*)|*.*"
			Case 4
				Return "Capricorn export files (*.csv)|*.csv"
			Case 5
				Return "Graphics file (*.png;*.jpg)|*.png;*.jpg"
			Case 7
				Return "PDF Document (*.pdf)|*.pdf"
			Case 8
				Return "ABA File (*.aba)|*.aba"
			Case 9
				Return "Text file (*.txt;*.csv)|*.txt;*.csv"
			Case 10
				Return "Bank export file (*.csv;*.qif)|*.csv;*.qif"
			Case 11
				Return "CSV (*.csv)|*.csv"
			' Filter numbers not listed return an empty string.
			Case Else
				Return ""
		End Select
	End Function

	''' <summary>
	''' Blocks the calling thread, so on the UI thread the window stops responding.
	''' </summary>
	Public Sub Pause(seconds As Integer)
		' Pause for the given number of seconds
		Threading.Thread.Sleep(seconds * 1000)
	End Sub

	Public Function LoadImageToImageList(TheImageList As ImageList, TheImagePath As String) As Integer
		' Load image to imagelist from file (e.g. during initialisation)
		Try
			Dim bytes As Byte() = System.IO.File.ReadAllBytes(TheImagePath)
			Using ms As New IO.MemoryStream(bytes)
				' Create an Image object from the MemoryStream
				Dim img As Image = Image.FromStream(ms)
				' ImageList draws every image at ImageSize, so all images are shown at the size of
				' the one loaded last.
				TheImageList.ImageSize = New Size(img.Width, img.Height)
				TheImageList.Images.Add(img)
			End Using
			' Returns the index of the added image, or -1 on failure.
			Return TheImageList.Images.Count - 1
		Catch ex As Exception
			HandleException(ex, "while loading an image", "ImageFile = " & TheImagePath, "LoadImageToImageList")
			Return -1
		End Try
	End Function

	Public Function LoadVVCatalog() As Boolean

		' Load catalog data from VV site

		' Show "loading..." message
		Dim Msg As StatusForm = CreateStatus("Loading catalog...")

		' Clear any existing data
		VVData.Clear()

		' Define the URL to post to
		Dim URL As String = "https://cloud.vendor.example/vv/catalog.php"

		' Set up a Dictionary for the parameters to post
		Dim params As New Dictionary(Of String, String)

		' Add the parameters to the Dictionary
		params.Add("APIKey", Glob.GlobModule.VVKey)
		params.Add("Site", VVSite)

		' Post the URL
		Dim res As String = MyInternetModule.MyPostURL(URL, params)

		' See if the result is OK
		If Left(res, 2) = "ok" Then

			' Drops the first three characters, which are "ok" and the one character after it,
			' before splitting into records.
			Dim unpacked As String() = Split(Right(res, Len(res) - 3), "<<==::END::==>>") ' Split into records
			If IsArray(unpacked) Then
				' Enumerate the records
				For l = LBound(unpacked) To UBound(unpacked)

					' Split into fields
					Dim TheFields As String() = Split(unpacked(l), "<<==::MID::==>>")
					' Records with fewer than six fields are skipped, such as an empty piece after
					' the last end marker.
					If IsArray(TheFields) AndAlso UBound(TheFields) >= 5 Then ' should have 6 fields

						Dim V1, V2, V3 As Integer
						Dim Title As String
						Dim Keywords As String
						Dim Description As String

						' Extract the values
						V1 = GetInteger(TheFields(0))
						V2 = GetInteger(TheFields(1))
						V3 = GetInteger(TheFields(2))
						Title = TheFields(3)
						Keywords = TheFields(4)
						Description = TheFields(5)

						' Create a catalog data object
						Dim NewVVForm As New VVCatalogType With {
							.V1 = V1,
							.V2 = V2,
							.V3 = V3,
							.Title = Title,
							.Keywords = Keywords,
							.Description = Description
							}

						' Add to the catalog
						VVData.Add(NewVVForm)

					End If

				Next l
			End If

			' Set hierarchies
			For i = 0 To VVData.Count - 1

				' Only later entries are tested as subs, so a parent must come before its subs in
				' the response order.
				For j = i + 1 To VVData.Count - 1

					' And binds tighter than Or. Entry j is a sub of i either when i is top level
					' (V2 = 0) and shares V1, or when i has V3 = 0 and shares V1 and V2. A later
					' match overwrites an earlier one. Example: for (1,2,5), the parent (1,0,0) is
					' set first and then replaced by (1,2,0), so the nearest level wins.
					If VVData(i).V1 = VVData(j).V1 And VVData(i).V2 = 0 And VVData(j).V2 > 0 Or
						 VVData(i).V1 = VVData(j).V1 And VVData(i).V2 = VVData(j).V2 And VVData(i).V3 = 0 And VVData(j).V3 > 0 Then

						' j is a sub of i
						VVData(i).HasSubs = True
						' SubOfID is an index into VVData, not a V value. It is valid only until
						' the list is cleared and reloaded.
						VVData(j).SubOfID = i

					End If

				Next j
			Next i

		Else

			' The status form is closed before the message box so it does not stay on screen over
			' it.
			NoStatus(Msg)
			MyMsgBox("Unable to obtain Vehicle Visuals catalog: " & res, "Automation", False, "")
			Return False

		End If

		NoStatus(Msg)
		Return True
	End Function

	Public Sub DoVV(DependencyID As Integer)

		' Manage vehicle visuals form

		' Make sure this form is the only one open
		Dim openTP As VVForm
		' ToList takes a snapshot first, because closing forms changes OpenForms while it is being
		' enumerated.
		For Each openTP In Application.OpenForms.OfType(Of VVForm)().ToList()
			openTP.Close()
			openTP.Dispose()
		Next openTP

		' Need to make sure the VV catalog is loaded
		If VVData.Count = 0 Then

			WaitOn()
			Dim Loaded As Boolean = LoadVVCatalog()
			WaitOff()
			If Not Loaded Then
				Exit Sub
			End If

		End If

		' Now show the form
		Dim VVF As New VVForm With {
			.DependencyID = DependencyID
		}

		MyShowForm(VVF)

	End Sub

	Public Sub GetVVURLTitle(input As String, ByRef VVURL As String, ByRef VVTitle As String)

		Dim Parts = input.Split({"***"}, StringSplitOptions.None)

		' Anything other than exactly one "***" leaves both ByRef values unchanged.
		If Parts.Length = 2 Then
			Dim URL = Parts(0).Trim()
			Dim Title = Parts(1).Trim()

			VVURL = URL
			VVTitle = Title

		End If

	End Sub

	Public Function SplitCSVLineToArray(line As String, RemoveQuotes As Boolean) As String()
		' Split a comma-separated line to an array, ignoring commas in quotes.
		Dim marker As String = "#!#!#"

		Dim inQuotes As Boolean = False
		Dim modifiedPart As New System.Text.StringBuilder()

		' Each quote toggles the state, so a doubled quote leaves it unchanged. Commas inside
		' quotes become the marker and are restored after splitting. Example: a,"b,c",d gives a |
		' "b,c" | d, or a | b,c | d when quotes are removed.
		For Each c As Char In line
			If c = """"c Then
				inQuotes = Not inQuotes
			End If

			If inQuotes AndAlso c = ","c Then
				modifiedPart.Append(marker)
			Else
				modifiedPart.Append(c)
			End If
		Next

		Dim modifiedArray As String() = modifiedPart.ToString().Split(","c)

		For i = 0 To modifiedArray.Length - 1
			modifiedArray(i) = modifiedArray(i).Replace(marker, ",")
			If RemoveQuotes Then
				' This removes every quote character, including doubled quotes inside a field.
				modifiedArray(i) = modifiedArray(i).Replace("""", "")
			End If
		Next

		Return modifiedArray

	End Function

	Public Sub EnableSpecialRTFFormatting(RTB As RichTextBox)
		' Set the context menu to allow special formatting
		RTB.ContextMenuStrip = MyTextBoxContextMenu
	End Sub

	Public Sub CreateLog(LogType As String, Details As String)
		' Add log entry
		MySQLExecute("INSERT INTO Log (LogType,LogDate,LogDetails) VALUES (" & CreateMySQLQueryString(LogType) & "," & GetMyDateFromDate(Date.Now) & "," & CreateMySQLQueryString(Details) & ")", False, "", False)
	End Sub

	Public Sub CopyChecklist(CID As Integer)
		' Remember the checklist to copy
		If Not ValidID(CID) Then
			MyMsgBox("Invalid ID, unable to copy.", "Automation", False, "")
			Exit Sub
		End If

		ChecklistCopyID = CID
		MyMsgBox("Checklist copied.", "Automation", False, "")
	End Sub

	Public Function PasteChecklist() As Integer
		' Return the checklist that was copied
		If Not ValidID(ChecklistCopyID) Then
			MyMsgBox("No checklist has been copied, unable to paste.", "Automation", False, "")
			' A return of 0 means nothing is pasted.
			Return 0
		Else
			Return ChecklistCopyID
		End If
	End Function

	Public Sub HandleGridCursorKeys(TheGrid As iGrid, KeyData As Keys)
		' Move the edited cell up or down with the cursor keys
		Dim Direction As Integer = 0

		' The row bounds checks stop the cursor from moving past the first or last row.
		If KeyData = Keys.Up AndAlso TheGrid.CurRow.Index > 0 Then
			Direction = -1
		End If

		If KeyData = Keys.Down AndAlso TheGrid.CurRow.Index < TheGrid.Rows.Count - 1 Then
			Direction = 1
		End If

		' The move happens only when the current edit commits. F2 then reopens editing in the new
		' cell.
		If Direction <> 0 AndAlso TheGrid.CommitEditCurCell() Then
			TheGrid.SetCurCell(TheGrid.CurRow.Index + Direction, TheGrid.CurCol.Index)
			SendKeys.Send("{F2}")
		End If
	End Sub

	Public Class PartQtyType

		Public PartID As Integer
		Public Qty As Double

	End Class

	Public Class GenericDataType

		Public ID As Integer
		Public StringValue As String
		Public DoubleValue As Double

		Public Sub New(new_id As Integer, new_string As String, Optional new_double As Double = 0)
			' Set values
			ID = new_id
			StringValue = new_string
			DoubleValue = new_double
		End Sub

	End Class

	Public Class NavigatorItemDetailsType
		Public Part As String = ""
		Public PartNumber As String = ""
		Public SKU As String = ""
		Public Category As String = ""
		Public Brand As String = ""
		Public Barcode As String = ""
		Public Comments As String = ""
		Public Units As String = ""
		Public CostPrice As Decimal = 0
		Public QuotePrice As Decimal = 0
		Public RRP As Decimal = 0
		Public Quantity As Double = 0
		Public PartID As Integer = 0
		Public ServiceID As Integer = 0
		Public CategoryID As Integer = 0

	End Class

	Public Class EzyItemDetailsType
		Public PartID As Integer
		Public PartNumber As String
		Public CondPartNo As String
		Public SKU As String
		Public Brand As String
		Public Part As String
		Public PriceInc As Decimal
		Public PriceEx As Decimal
		Public Qty As Double
		Public PartGroup As String
		Public Category As String
		Public CategoryID As Integer
		Public Barcode As String

	End Class

	Public Class ImportDataType
		Public PartNumber As String
		Public Description As String
		Public UsedFor As String
		Public Price As Decimal
		Public Quantity As Double
		Public PartID As Integer
	End Class

	Public Class TickType
		Public TheType As String
		Public id As Integer
		Public Ticked As Boolean
	End Class

	Public Class MyComboItem
		Public StringValue As String
		Public IntValue As Integer

		Public Sub New(s As String, i As Integer)
			' Save the values passed in
			StringValue = s
			IntValue = i
		End Sub

		''' <summary>
		''' Combo boxes display items through ToString.
		''' </summary>
		Public Overrides Function ToString() As String
			Return StringValue
		End Function

	End Class

	Private Class LastChangeType
		Public mode As PicklistModule.PickMode
		Public ChangeID As Integer

		Public Sub New(new_mode As PicklistModule.PickMode, new_id As Integer)
			' Set values
			mode = new_mode
			ChangeID = new_id
		End Sub

	End Class

	Public Class VVCatalogType

		Public HasSubs As Boolean
		Public SubOfID As Integer
		Public V1 As Integer
		Public V2 As Integer
		Public V3 As Integer
		Public Title As String
		Public Keywords As String
		Public Description As String

	End Class

End Module
