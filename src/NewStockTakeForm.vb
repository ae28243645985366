''' <summary>
''' Collects options for a new stocktake and sends them to the form whose ID is in OrigID, as a "New
''' Stocktake" message, then closes. DoOK reads the check boxes into the public fields. Depending on
''' the chosen option, it either sends at once or opens a category or location picklist. MyEvent
''' receives a category or location ID list, overwrites the matching field, then sends and closes.
''' PackageOptions turns the fields into the string dictionary that is sent.
''' </summary>
Public Class NewStockTakeForm
	Inherits MyBaseFormClass

	Public OrigID As Integer = 0
	Public SelectedCatIDs As String = ""
	Public SelectedLocIDs As String = ""
	Public SelectedPartTypes As String = ""
	Public AllowZeroOnHand As Boolean = False

	Public Overrides Sub MyEvent(ByVal what As String, ByVal id As Object)
		Select Case what
			Case "Categories"
				SelectedCatIDs = ""
				' Each ID is padded with spaces, so IDs 3 and 7 give " 3  7 ".
				For i As Integer = 0 To id.count - 1
					Dim cid As Integer = id(i)
					SelectedCatIDs &= " " & cid.ToString & " "
				Next i
				' An empty ID list leaves the string empty, so nothing is sent and the form stays
				' open.
				If SelectedCatIDs <> "" Then
					SpecificFormMessage(OrigID, "New Stocktake", PackageOptions)
					Me.Close()
				End If

			Case "Locations"
				SelectedLocIDs = ""
				For i As Integer = 0 To id.count - 1
					Dim lid As Integer = id(i)
					SelectedLocIDs &= " " & lid.ToString & " "
				Next i
				If SelectedLocIDs <> "" Then
					SpecificFormMessage(OrigID, "New Stocktake", PackageOptions)
					Me.Close()
				End If
		End Select
	End Sub

	Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
		Me.Close()
	End Sub

	Private Sub NewStockTakeForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

	End Sub

	Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
		DoOK()
	End Sub

	Private Sub DoOK()
		If Not InventoryCheck.Checked And Not BuyInCheck.Checked And Not RebuildCheck.Checked Then
			MyMsgBox("You have not selected any part types to do a stocktake on.", "Automation", False, "")
			Return
		End If
		' "-" or "*" is only kept when LocCatOpt0 sends at once; a picklist result in MyEvent
		' replaces it.
		If NoCatCheck.Checked Then SelectedCatIDs = "-" Else SelectedCatIDs = "*"
		If NoLocCheck.Checked Then SelectedLocIDs = "-" Else SelectedLocIDs = "*"
		If NoZeroCheck.Checked Then AllowZeroOnHand = False Else AllowZeroOnHand = True
		SelectedPartTypes = ""
		' Ticking Inventory and Rebuild gives " Inventory  Rebuild ".
		If InventoryCheck.Checked Then SelectedPartTypes &= " Inventory "
		If BuyInCheck.Checked Then SelectedPartTypes &= " Buy-In "
		If RebuildCheck.Checked Then SelectedPartTypes &= " Rebuild "
		If LocCatOpt0.Checked Then
			SpecificFormMessage(OrigID, "New Stocktake", PackageOptions)
			Me.Close()
		ElseIf LocCatOpt1.Checked Then		'categories
			DoPicklist(PickMode.PM_Categories, True, "AppliesTo = 'Parts'", FormID, 0, "", 0, False, False, False, Nothing)
		ElseIf LocCatOpt2.Checked Then		'locations
			DoPicklist(PickMode.PM_Locations, True, "", FormID, 0, "", 0, False, False, False, Nothing)
		End If
	End Sub

	''' <summary>
	''' AllowZeroOnHand goes through Boolean.ToString, so it is sent as "True" or "False".
	''' </summary>
	Private Function PackageOptions() As Dictionary(Of String, String)
		Return New Dictionary(Of String, String) _
		From {{"SelectedCatIDs", SelectedCatIDs},
					   {"SelectedLocIDs", SelectedLocIDs},
					   {"SelectedPartTypes", SelectedPartTypes},
					   {"AllowZeroOnHand", AllowZeroOnHand.ToString}}
	End Function
End Class
