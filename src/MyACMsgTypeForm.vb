''' <summary>
''' Offers three actions for one job, using job details the caller sets in the public fields before
''' calling PrepMe. PrepMe labels the invoice button from JobType and ClosedDate. Each button runs
''' its single action and then closes the form. The invoice action reaches the form identified by
''' DependencyID and runs its invoicing only when that form is a JobCardForm.
''' </summary>
Public Class MyACMsgTypeForm
    Public JobID As Integer
    Public ClosedDate As String
    Public JobType As String
    Public ClientID As Integer
    Public VehicleID As Integer
    Public PersonID As Integer

    Private Sub MyACMsgTypeForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Public Overrides Sub PrepMe()
        ' Estimate takes priority whatever ClosedDate holds, and an empty ClosedDate on any other
        ' type gives "Send Summary", so JobType "Credit" with ClosedDate "" shows Send Summary
        ' rather than Send Credit Memo.
        If JobType = "Estimate" Then
            InvoiceBut.Text = "Send Estimate"
        Else
            If ClosedDate <> "" Then
                If JobType = "Credit" Then
                    InvoiceBut.Text = "Send Credit Memo"
                Else
                    InvoiceBut.Text = "Send Invoice"
                End If
            Else
                InvoiceBut.Text = "Send Summary"
            End If
        End If
    End Sub

    Private Sub WorkBut_Click(sender As Object, e As EventArgs) Handles WorkBut.Click
        Call MyAC_CheckJob(ClientID, JobID, JobType, VehicleID, True)
        Call Me.Close()
    End Sub

    Private Sub MessageBut_Click(sender As Object, e As EventArgs) Handles MessageBut.Click
        Call DoMyACMessageDetails(0, PersonID, 0, "", JobID)
        Call Me.Close()
    End Sub

    Private Sub InvoiceBut_Click(sender As Object, e As EventArgs) Handles InvoiceBut.Click
        ' When DependencyID is not valid or names a form of another type, nothing is invoiced, but
        ' the dialog still closes.
        If ValidID(DependencyID) Then
            Dim theForm As MyBaseFormClass = GetFormRefFromID(DependencyID)
            If TypeOf theForm Is JobCardForm Then
                CType(theForm, JobCardForm).MyAC_Invoice()
            End If
        End If
        Call Me.Close()
    End Sub
End Class
