' Validates an SMS alpha tag that is typed twice, then submits it through GetSMSAlphaTag. When the
' reply mentions "pending", it tells the form looked up from DependencyID to run
' ConfirmAlphaCheck. OKBut closes the form only when CheckAlpha returns True, while CancelBut
' always closes it.
Imports Automation.Glob

Public Class SetAlphaForm

    ''' <summary>
    ''' The form is notified only if this ID resolves to a ControlForm. Otherwise no notification
    ''' happens.
    ''' </summary>
    Public DependencyID As Integer = 0

    Private Sub SetAlphaForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load


    End Sub

    ''' <summary>
    ''' The checks stop at the first failure, so the request is sent only after the confirmation, a
    ''' non-empty tag, matching entries and the SMS flag all pass.
    ''' </summary>
    Private Function CheckAlpha() As Boolean

        If Not ConfirmCheck.Checked Then
            MyMsgBox("You must tick the confirmation checkbox in order to proceed.", "Automation", False, "")
            Return False
        End If

        If AlphaOne.Text = "" Then
            MyMsgBox("Please enter your desired SMS alpha tag.", "Automation", False, "")
            Return False
        End If

        If AlphaOne.Text <> AlphaTwo.Text Then
            MyMsgBox("Please ensure you have entered exactly the same tag twice.", "Automation", False, "")
            Return False
        End If

        'Check if SMS enabled. User may have only set it in the current session (not saved it yet)
        If SMS = False Then
            MyMsgBox("You do not appear to have SMS enabled. NOTE - If you have only just enabled SMS in settings, you should save those settings first before trying to set an alpha tag.", "Automation", False, "")
            Return False
        End If

        WaitOn()
        Dim StrResponse As String = GetSMSAlphaTag(AlphaOne.Text)
        WaitOff()

        If StrResponse <> "" Then

            MyMsgBox(StrResponse, "Automation", False, "")
            ' Any non-empty reply is shown, but only one containing "pending" counts as success.
            ' InStr is case-sensitive by default, so "Pending" fails.
            If InStr(StrResponse, "pending") = 0 Then
                Return False
            End If

            Dim C As Form = GetFormRefFromID(DependencyID)

            If TypeOf C Is ControlForm Then
                DirectCast(C, ControlForm).ConfirmAlphaCheck()
            End If
            Return True
        End If

        MyMsgBox("Error - no response received.", "Automation", False, "")
        Return False

    End Function

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If CheckAlpha() Then
            Me.Close()
        End If
    End Sub

End Class
