Option Explicit On
Imports MySql.Data.MySqlClient
Imports Automation.Glob

Public Class AdjustmentForm
    Private Sub AdjustmentForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Public Overrides Sub PrepMe()
        Dim DT As DataTable = Nothing

        ' This is a new record form, so prep for the new record

        ' First clearout
        TheDate.Text = Date.Now().ToString("dd/MM/yy")

        ' Without a valid job ID no lookup is made and the total is left as it was.
        If ValidID(JobID.Text) Then
            If MySQLQuickQuery("Select JobTotalInc from Jobs WHERE JobID = " & GetInteger(JobID.Text), DT, False) Then
                Value.Text = FormatCurrency(DT.Rows(0)("JobTotalInc"))
            End If
            CleanupDT(DT)
        End If

        ' Any type other than "Deletion", including "Rebuild re-opening", gets the re-opening
        ' wording.
        If AdjType.Text = "Deletion" Then
            ReasonLabel.Text = "Reason for deletion"
            Me.Text = "Job deletion log"
        Else
            ReasonLabel.Text = "Reason for re-opening"
            Me.Text = "Job re-opening log"
        End If

        ' With security on, the log is tied to the signed-in user and the name cannot be edited.
        If Security = True Then
            Who.Text = CurrentUsername
            Who.Enabled = False
        Else
            Who.Enabled = True
        End If

    End Sub

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub OKBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKBut.Click
        Dim InProcess As Boolean
        If Not InProcess Then
            InProcess = True
            DoOK()
            InProcess = False
        End If
    End Sub

    Private Sub DoOK()
        ' Only an empty string is refused; a name made of spaces passes.
        If Who.Text = "" Then
            MyMsgBox("You must enter your name.", "Automation", False, "")
            Exit Sub
        End If

        If Why.Text = "" Then
            ' The message reuses the label wording chosen in PrepMe, so it matches the adjustment
            ' type.
            MyMsgBox("You must enter a " & ReasonLabel.Text, "Automation", False, "")
            Exit Sub
        End If

        ' In every branch the action runs first; the log entry is saved only if it succeeds,
        ' otherwise the form stays open. An unrecognised type does nothing.
        If AdjType.Text = "Deletion" Then
            ' We are doing a job deletion
            ' Send to DeleteJob
            If DoDeleteJob2(GetInteger(JobID.Text)) Then
                ' Save this record so that the action can be done
                If UpdateForm(Me, False, False) Then
                    PickListIsOld(PickMode.PM_Clients)
                    SaveOriginalValues()
                    FinishForm(Me, "", 0)
                End If
            End If

        ElseIf AdjType.Text = "Re-opening" Then
            ' We are in a job reopening situation
            If ValidID(DependencyID) Then
                Dim Owner As MyBaseFormClass = GetFormRefFromID(DependencyID)

                ' If the dependent form is missing or of another type, OK does nothing and shows
                ' no message.
                If TypeOf Owner Is JobCardForm Then
                    Dim JobCard As JobCardForm = DirectCast(Owner, JobCardForm)

                    If JobCard.DoReopenJob2() Then
                        If UpdateForm(Me, False, False) Then
                            PickListIsOld(PickMode.PM_Clients)
                            JobCard.Activate()
                            SaveOriginalValues()
                            FinishForm(Me, "", 0)
                        End If
                    End If
                End If
            End If

        ElseIf AdjType.Text = "Rebuild re-opening" Then
            If ValidID(DependencyID) Then
                Dim Owner As MyBaseFormClass = GetFormRefFromID(DependencyID)

                If TypeOf Owner Is PartDetailsForm Then
                    Dim PartDetails As PartDetailsForm = DirectCast(Owner, PartDetailsForm)

                    ' Save this record so that the action can be done
                    If PartDetails.ReopenRebuild() Then
                        If UpdateForm(Me, False, False) Then
                            PickListIsOld(PickMode.PM_Clients)
                            PartDetails.Activate()
                            SaveOriginalValues()
                            FinishForm(Me, "", 0)
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Public Sub FinishReopen()
        ' This sub does the final bit of a reopen/delete
        ' procedure. As it is part of an integrity check
        ' cycle there is no way that we can bring up a 
        ' dialog for the user to enter data. This does the 
        ' work without forcing the user to confirm the 
        ' re-opening/deleting a job a second time.
        If Who.Text = "" Then Who.Text = "Integrity check"
        ' Filling both fields lets the empty-field checks in DoOK pass without user input.
        If Why.Text = "" Then Why.Text = "Integrity check"

        DoOK()

    End Sub
End Class
