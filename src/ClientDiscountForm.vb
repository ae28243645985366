''' <summary>
''' Lets the user enter a combined discount and note (PL) or separate P and L discounts and notes,
''' and keeps the two modes exclusive. A nonzero combined discount or a non-empty combined note
''' clears the separate fields. A nonzero separate discount or a non-empty separate note clears the
''' combined fields. On Done, the six values are pushed into the ClientDetailsForm found through
''' DependencyID, and the form closes.
''' </summary>
Public Class ClientDiscountForm

    Private Sub ClientDiscountForm_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub DiscDoneBut_Click(sender As Object, e As EventArgs) Handles DiscDoneBut.Click

        ' If the form found for DependencyID is not a ClientDetailsForm, nothing is copied and the
        ' dialog still closes, so the edits are discarded.
        Dim form As Form = GetFormRefFromID(DependencyID)
        If TypeOf form Is ClientDetailsForm Then

            With CType(form, ClientDetailsForm)
                .PLDisc.Text = PLDisc.Text
                .PLNote.Text = PLNote.Text
                .PDisc.Text = PDisc.Text
                .PNote.Text = PNote.Text
                .LDisc.Text = LDisc.Text
                .LNote.Text = LNote.Text
                ' Runs only after all six text fields are set, so SetDisc sees the complete new
                ' values.
                .SetDisc()
            End With

        End If
        Close()
    End Sub

    Private Sub PLDisc_TextChanged(sender As Object, e As EventArgs) Handles PLDisc.TextChanged
        If GetDouble(PLDisc.Text) > 0 Then SetDiscount(True)
    End Sub

    Private Sub LDisc_TextChanged(sender As Object, e As EventArgs) Handles LDisc.TextChanged
        If GetDouble(LDisc.Text) > 0 Then SetDiscount(False)
    End Sub

    Private Sub LNote_TextChanged(sender As Object, e As EventArgs) Handles LNote.TextChanged
        If LNote.Text <> "" Then SetDiscount(False)
    End Sub

    Private Sub PDisc_TextChanged(sender As Object, e As EventArgs) Handles PDisc.TextChanged
        If GetDouble(PDisc.Text) > 0 Then SetDiscount(False)
    End Sub

    Private Sub PLNote_TextChanged(sender As Object, e As EventArgs) Handles PLNote.TextChanged
        If PLNote.Text <> "" Then SetDiscount(True)
    End Sub

    Private Sub PNote_TextChanged(sender As Object, e As EventArgs) Handles PNote.TextChanged
        If PNote.Text <> "" Then SetDiscount(False)
    End Sub

    ''' <summary>
    ''' IsBoth True means the user chose the combined fields: the separate fields are emptied. False
    ''' empties the combined fields instead. Each assignment raises the matching TextChanged handler
    ''' again.
    ''' </summary>
    Private Sub SetDiscount(IsBoth As Boolean)
        If IsBoth Then
            ' When P and L hold the same positive discount and PL is still zero, that value is
            ' kept as the combined discount before P and L are cleared. For example, P=5 and L=5,
            ' then typing a PL note gives PL=5.
            If GetDouble(PDisc.Text) = GetDouble(LDisc.Text) And GetDouble(PLDisc.Text) = 0 And GetDouble(PDisc.Text) > 0 Then
                PLDisc.Text = PDisc.Text
            End If
            ' Identical, non-empty P and L notes are carried over to an empty combined note in the
            ' same way.
            If PNote.Text = LNote.Text And PLNote.Text = "" And PNote.Text <> "" Then
                PLNote.Text = PNote.Text
            End If
            PDisc.Text = ""
            LDisc.Text = ""
            PNote.Text = ""
            LNote.Text = ""
        Else
            PLDisc.Text = ""
            PLNote.Text = ""
        End If
    End Sub
End Class
