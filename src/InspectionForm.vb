' Shows an inspection's status and report link, and hands off to the job card's inspector. PrepMe
' marks the status Complete only when a report URL is present, and ReportBut opens that URL only
' when one is set. SIBut looks up the form registered under DependencyID and calls LaunchInspector
' only if it is a JobCardForm, passing the IDs parsed from the text boxes.
Imports Automation.Glob

Public Class InspectionForm

    Private Sub InspectionForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The button icon follows which of the two features are enabled; with neither enabled, the
        ' default image and text stay.
        If (NavEnable And PROEnable) Then
            SIBut.Image = My.Resources.ImageResource.nav_pro_combo
            SIBut.Text = "Inspector"
        ElseIf (NavEnable And (Not PROEnable)) Then
            SIBut.Image = My.Resources.ImageResource.navigator_icon
            SIBut.Text = "Inspector"
        ElseIf (PROEnable And (Not NavEnable)) Then
            SIBut.Image = My.Resources.ImageResource.prolink_icon
            SIBut.Text = "Inspector"
        Else

        End If


    End Sub

    Public Overrides Sub PrepMe()
        If ReportURL.Text = "" Then
            InspectionStatus.Text = "Incomplete"
        Else
            InspectionStatus.Text = "Complete"
        End If

    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Me.Close()
    End Sub

    Private Sub ReportBut_Click(sender As Object, e As EventArgs) Handles ReportBut.Click
        If ReportURL.Text <> "" Then
            Call LaunchURL(ReportURL.Text)
        End If
    End Sub

    Private Sub SIBut_Click(sender As Object, e As EventArgs) Handles SIBut.Click
        Dim JC As Form
        JC = GetFormRefFromID(DependencyID)
        If TypeOf JC Is JobCardForm Then
            CType(JC, JobCardForm).LaunchInspector(GetInteger(InspectionID.Text), GetInteger(NavInspectionID.Text), Nothing)
        End If
    End Sub
End Class
