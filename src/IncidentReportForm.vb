''' <summary>
''' Edits one incident record and shows or hides an injury section under the main fields. PrepMe
''' runs first: it sets the diagnosis check boxes from the Choices text and proposes the next
''' incident number for a new record. Saving checks the required fields, writes the checked boxes
''' back into Choices, then writes the form through UpdateForm. The InBut Tag holds whether the
''' injury section is open, so SetInjury resizes the form only when that state changes. Once a
''' closed date is set, OK refuses edits while Plan still calls DoIncident without saving.
''' </summary>
Public Class IncidentReportForm
    Private Sub IncidentReportForm_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub

    ''' <summary>
    ''' Stops at the first empty required field in the order title, type, number, shows a message
    ''' and returns False; only title and number get focus.
    ''' </summary>
    Private Function CheckIncident() As Boolean

        If IncidentTitle.Text = "" Then
            MyMsgBox("You must enter a title for this Incident.", "Automation", False, "")
            MyControlFocus(IncidentTitle)
            Return False
        End If

        If IncidentType.Text = "" Then
            MyMsgBox("You must select a type for this Incident.", "Automation", False, "")
            Return False
        End If

        If IncidentNo.Text = "" Then
            MyMsgBox("You must enter the Incident number.", "Automation", False, "")
            MyControlFocus(IncidentNo)
            Return False
        End If

        Return True

    End Function

    Private Sub InBut_Click() Handles InBut.Click

        ' An empty tag means the section is hidden, so each click flips it.
        If GetControlTagString(InBut) = "" Then
            SetInjury(True)
        Else
            SetInjury(False)
        End If

    End Sub

    ''' <summary>
    ''' Joins the Tag of each checked DiagCheck box into Choices with no separator, for example tags
    ''' "A" and "C" give "AC".
    ''' </summary>
    Private Sub UpdateChoices()

        Dim ctl As Control

        Choices.Text = ""
        For Each ctl In GetAllFormControls(Me)
            If TypeOf ctl Is CheckBox Then
                With CType(ctl, CheckBox)
                    If Strings.Left(.Name, 9) = "DiagCheck" Then If .Checked Then Choices.Text = Choices.Text & ctl.Tag
                End With
            End If
        Next ctl

    End Sub

    ''' <summary>
    ''' Matches by substring, so a box is checked if its tag occurs anywhere in Choices; an empty
    ''' Choices clears every box.
    ''' </summary>
    Private Sub GetChoices()

        Dim ctl As Control
        Dim any As Boolean = False

        For Each ctl In GetAllFormControls(Me)
            If TypeOf ctl Is CheckBox Then
                With CType(ctl, CheckBox)
                    If Strings.Left(.Name, 9) = "DiagCheck" Then
                        If InStr(Choices.Text, GetControlTagString(ctl)) <> 0 Then
                            .Checked = True
                            any = True
                        Else
                            .Checked = False
                        End If
                    End If
                End With
            End If
        Next ctl

        ' Opens the injury section if any diagnosis is checked and closes it otherwise.
        SetInjury(any)

    End Sub
    Public Overrides Sub PrepMe()

        Dim dt As DataTable = Nothing

        GetChoices()

        ' Runs only for a new record, with no number and no valid ID; the highest stored number 41
        ' gives "0042".
        If IncidentNo.Text = "" And Not ValidID(IncidentID.Text) Then
            If MySQLQuickQuery("Select MAX(IncidentNo) AS `MX` from Incidents", dt, False) Then
                IncidentNo.Text = Format(GetInteger(dt.Rows(0)("MX")) + 1, "0000")
            End If
        End If

    End Sub

    Sub SetInjury(onoff As Boolean)

        If onoff Then
            ' The tag guard stops the 220-pixel shift of Top from being applied twice.
            If GetControlTagString(InBut) <> "Injury" Then
                InBut.Tag = "Injury"
                Me.Height = 895
                Me.Top = Me.Top - 220
                SectionBLabel.Visible = True
                InjuryTableLayout.Visible = True
                InBut.Image = My.Resources.ImageResource.action_arrow_up
            End If
        Else
            If GetControlTagString(InBut) = "Injury" Then
                InBut.Tag = ""
                Me.Height = 455
                Me.Top = Me.Top + 220
                SectionBLabel.Visible = False
                InjuryTableLayout.Visible = False
                InBut.Image = My.Resources.ImageResource.action_arrow_down
            End If
        End If

    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click

        Me.Close()

    End Sub

    Private Sub PlanBut_Click(sender As Object, e As EventArgs) Handles PlanBut.Click

        ' A zero date means the incident is still open; a closed incident skips both the checks
        ' and the write.
        If GetMyDateFromString(ClosedDate.Text) = 0 Then

            If CheckIncident() Then
                UpdateChoices()
                ' DoIncident runs only after the write succeeds.
                If UpdateForm(Me, False, False) Then
                    DoIncident(GetInteger(IncidentID.Text))
                    SaveOriginalValues()
                    FinishForm(Me, "", 0)
                End If
            End If
        Else
            DoIncident(GetInteger(IncidentID.Text))
            SaveOriginalValues()
            FinishForm(Me, "", 0)
        End If


    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click

        If GetMyDateFromString(ClosedDate.Text) = 0 Then

            If CheckIncident() Then
                UpdateChoices()
                If UpdateForm(Me, False, False) Then
                    SaveOriginalValues()
                    FinishForm(Me, "", 0)
                End If
            End If
        Else
            MyMsgBox("This Incident is closed, it can no longer be modified.", "Automation", False, "")
        End If

    End Sub

End Class
