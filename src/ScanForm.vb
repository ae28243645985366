''' <summary>
''' Barcode scanning for the window that opened it (DependencyID): a job card, a purchase order or a
''' parts list. Each code is looked up in Parts by Barcode (SetupBarcodes gives each part that has
''' none "PRT" and its PartID), and the part goes to that window as its own part picks do.
''' </summary>
Public Class ScanForm
    Inherits MyBaseFormClass

    Private Sub ScanForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MyControlFocus(ScanCode)
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Dim Code As String = Trim(ScanCode.Text)
        If Code = "" Then Exit Sub

        Dim dt As DataTable = Nothing
        Dim pid As Integer = 0
        Dim Found As String = ""
        If MySQLQuickQuery("Select PartID,PartNumber,Part FROM Parts WHERE Barcode = @Barcode", dt, False,
                           New Dictionary(Of String, Object) From {{"@Barcode", Code}}) Then
            pid = GetInteger(dt.Rows(0)("PartID"))
            Found = dt.Rows(0)("PartNumber").ToString & " " & dt.Rows(0)("Part").ToString
        End If
        CleanupDT(dt)

        If ValidID(pid) Then
            Dim F As MyBaseFormClass = GetFormRefFromID(DependencyID)
            If TypeOf F Is PicklistForm Then
                ' A parts list shows the part, ticked when it picks several.
                DirectCast(F, PicklistForm).HighlightRecord(pid, DirectCast(F, PicklistForm).IsMulti)
            Else
                ' Job cards and purchase orders add the parts of a "Parts" pick as lines.
                SpecificFormMessage(DependencyID, "Parts", New List(Of Integer) From {pid})
            End If
            ResultLabel.Text = Code & ": " & Found
        Else
            Beep()
            ResultLabel.Text = Code & ": not found"
        End If

        ScanCode.Text = ""
        MyControlFocus(ScanCode)
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

End Class
