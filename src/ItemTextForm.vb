' Edits one item's rich text and, on OK, writes it back at row R to the job card or purchase order
' form found through DependencyID. MyEvent can insert work-done entries into the box.
Imports Automation.Glob

Public Class ItemTextForm

    ''' <summary>
    ''' Row passed to SetJobItemText or SetPOItemText; it stays 0 unless set before OK.
    ''' </summary>
    Public R As Integer

    Private Sub ItemTextForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)

        Select Case what

            Case "Work Done Items"
                ' Other payload types, and other message names, are ignored.
                If TypeOf id Is List(Of Integer) Then
                    InsertRTFItems(ItemText, CType(id, List(Of Integer)), "Work Done")
                End If

        End Select

    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Close()
    End Sub

    Private Sub WorkBut_Click(sender As Object, e As EventArgs) Handles WorkBut.Click
        DoPicklist(PickMode.PM_WorkDone, True, "", FormID, 0, "", 0, False, False, False, Nothing)
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click

        If ItemText.Text <> "" Then
            If DoCapitalise Then ItemText.Rtf = Capitalise(ItemText.Rtf, False, True)
        End If

        ' If that form is neither type, nothing is saved, yet the form still closes.
        Dim JCForm As MyBaseFormClass = GetFormRefFromID(DependencyID)

        If TypeOf JCForm Is JobCardForm Then
            Dim JCC As JobCardForm = CType(JCForm, JobCardForm)
            ' Empty visible text sends "" rather than RTF, since an empty box still holds RTF
            ' markup.
            If ItemText.Text = "" Then
                JCC.SetJobItemText(R, "")
            Else
                JCC.SetJobItemText(R, ItemText.Rtf)
            End If
        End If

        If TypeOf JCForm Is POForm Then
            Dim POC As POForm = CType(JCForm, POForm)
            If ItemText.Text = "" Then
                POC.SetPOItemText(R, "")
            Else
                POC.SetPOItemText(R, ItemText.Rtf)
            End If
        End If

        Close()

    End Sub

    Private Sub SP1But_Click(sender As Object, e As EventArgs) Handles SP1But.Click
        DoSpellCheck(ItemText)
    End Sub
End Class
