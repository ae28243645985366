''' <summary>
''' Lets the user choose a service and enter an odometer reading, then passes both to the
''' ServiceScheduleForm found through DependencyID. A service choice comes in through MyEvent under
''' the "Service" key, which fills ServiceID and Service and moves focus to Odo. OK checks both
''' inputs, then calls SetSchedule with FromRow and closes.
''' </summary>
Public Class ScheduleForm
    ''' <summary>
    ''' A value of -1 makes OKBut_Click send zeros in SetSchedule's three numeric slots. Any other
    ''' value sends -1 in each.
    ''' </summary>
    Public FromRow As Integer

    Private Sub ScheduleForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Public Overrides Sub PrepMe()
    End Sub

    ''' <summary>
    ''' Only "Service" is handled. An id that fails ValidID after GetInteger leaves the fields as
    ''' they were.
    ''' </summary>
    Public Overrides Sub MyEvent(ByVal what As String, ByVal id As Object)
        Select Case what
            Case "Service"
                Dim ServiceIDVal As Integer
                ServiceIDVal = GetInteger(id)
                If ValidID(ServiceIDVal) Then
                    ServiceID.Text = ServiceIDVal.ToString()
                    Service.Text = GetServiceName(ServiceIDVal)
                    MyControlFocus(Odo)
                End If
        End Select
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub SelectServiceBut_Click(sender As Object, e As EventArgs) Handles SelectServiceBut.Click
        ' The current ServiceID text goes to the picker as an integer, along with this form's
        ' FormID.
        DoPicklist(PickMode.PM_Services, False, "", FormID, GetInteger(ServiceID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click

        If Not ValidID(ServiceID.Text) Then
            MyMsgBox("You must select a service.", "Automation", False, "")
            Return
        End If

        If Not IsNumeric(Odo.Text) Then
            MyMsgBox("Invalid Odometer value.", "Automation", False, "")
            Return
        End If

        ' If DependencyID does not resolve to a ServiceScheduleForm, nothing is sent, but the form
        ' still closes.
        Dim MyForm = GetFormRefFromID(DependencyID)

        If TypeOf MyForm Is ServiceScheduleForm Then
            Dim Caller As ServiceScheduleForm
            Caller = MyForm

            If FromRow = -1 Then
                Caller.SetSchedule(FromRow, GetInteger(ServiceID.Text), GetInteger(Odo.Text), Service.Text, 0, 0, 0, "")
            Else
                ' we dont care about the others. These are just placeholders, and we set it from here.
                Caller.SetSchedule(FromRow, GetInteger(ServiceID.Text), GetInteger(Odo.Text), Service.Text, -1, -1, -1, "")
            End If

        End If
        Me.Close()
    End Sub
End Class
