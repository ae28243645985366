''' <summary>
''' Moves one vehicle's job history to another client and/or vehicle. The select buttons open
''' pickers, and MyEvent puts each picked ID into its text box. OK checks the inputs, asks for
''' confirmation, updates the Jobs rows that belong to OrigVehicleID, and then reloads the history
''' on the form registered as DependencyID. OrigVehicleID must hold a valid ID before OK is pressed,
''' or the transfer is refused.
''' </summary>
Public Class HistTransForm

    ' Information from VehicleDetailsForm.
    Public OrigVehicleID As Integer

    '//////////////////////////////////////////////////////////////////////////////////////
    '// FORM LOAD
    '//////////////////////////////////////////////////////////////////////////////////////

    Private Sub HistTransForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    '//////////////////////////////////////////////////////////////////////////////////////
    '// MY EVENT
    '//////////////////////////////////////////////////////////////////////////////////////

    Public Overrides Sub MyEvent(what As String, id As Object)

        'Handle picklist event. ID is only returned when a pick has been made.

        Select Case what

            ' A pick is applied only when its ID is valid: the box is filled and DoSpecials runs
            ' on the form. Any other result leaves the field unchanged.
            Case "Client"

                Dim ClientID As Integer = GetInteger(id)

                If ValidID(ClientID) Then
                    Me.ClientID.Text = ClientID.ToString
                    DoSpecials(Me)
                End If

            Case "Vehicle"

                Dim VehicleID As Integer = GetInteger(id)

                If ValidID(VehicleID) Then
                    Me.VehicleID.Text = VehicleID.ToString
                    DoSpecials(Me)
                End If

        End Select

    End Sub

    '//////////////////////////////////////////////////////////////////////////////////////
    '// CONTROL EVENTS
    '//////////////////////////////////////////////////////////////////////////////////////

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click

        Me.Close()

    End Sub

    Private Sub SelectClientBut_Click(sender As Object, e As EventArgs) Handles SelectClientBut.Click

        '0 is no current selection and clear filter.
        Dim Expr As String
        Dim RefID As Integer
        ' With no valid client ID, the typed company text becomes the search expression. Otherwise
        ' the existing ID is passed as the current selection and the expression is left empty.
        If Not ValidID(ClientID.Text) Then
            Expr = ClientCompany.Text
            RefID = 0
        Else
            Expr = ""
            RefID = GetInteger(ClientID.Text)
        End If

        DoPicklist(PickMode.PM_Clients, False, "", FormID, RefID, Expr, 0, False, False, False, Nothing)

    End Sub

    Private Sub SelectVehicleBut_Click(sender As Object, e As EventArgs) Handles SelectVehicleBut.Click

        ' The current vehicle ID and the registration text are always passed together, even when
        ' the ID box holds no valid number.
        DoPicklist(PickMode.PM_Vehicles, False, "", FormID, GetInteger(VehicleID.Text), Registration.Text, 0, False, False, False, Nothing)

    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click

        'Take care of double clicks.
        Static InClick As Boolean

        ' The static flag keeps its value between calls, so a click that arrives while DoOK is
        ' still running returns at once. The form closes only when DoOK succeeds.
        If InClick Then Exit Sub
        InClick = True
        Dim Result As Boolean = DoOK()
        InClick = False
        If Result Then Me.Close()

    End Sub

    '//////////////////////////////////////////////////////////////////////////////////////
    '// PROCEDURES
    '//////////////////////////////////////////////////////////////////////////////////////

    Private Function DoOK() As Boolean

        ' Each early exit returns False; only the path that reaches the end returns True.
        DoOK = False

        ' If we have entered a client or vehicle is valid.
        If Not ValidID(ClientID.Text) And Not ValidID(VehicleID.Text) Then
            MyMsgBox("You must select a new client and/or vehicle to transfer the history to.", "Automation", False, "")
            Exit Function
        ElseIf Not ValidID(OrigVehicleID) Then
            MyMsgBox("No originating vehicle selected - unable to transfer.", "Automation", False, "")
            Exit Function
        End If
        ' Answering no leaves all data untouched.
        If YesNo("Are you sure you want to transfer this vehicle's history to the specified client and/or vehicle?", "Transfer history?") = False Then Exit Function

        ' Update any jobs.
        If ValidID(ClientID.Text) Then MySQLExecute("UPDATE Jobs SET ClientID = " & GetInteger(ClientID.Text) & " WHERE VehicleID = " & OrigVehicleID, False, "", False)
        ' Both updates select jobs by OrigVehicleID, so this one must run second. If VehicleID
        ' changed first, the client update would match none of the moved jobs.
        If ValidID(VehicleID.Text) Then MySQLExecute("UPDATE Jobs SET VehicleID = " & GetInteger(VehicleID.Text) & " WHERE VehicleID = " & OrigVehicleID, False, "", False)

        ' Success.
        MyMsgBox("History transferred.", "Automation", False, "")

        ' Re-load the vehicle data again.
        Dim f As Form = GetFormRefFromID(DependencyID)
        ' The reload happens only when the dependent form is a VehicleDetailsForm; Nothing or any
        ' other form type is skipped.
        If TypeOf f Is VehicleDetailsForm Then DirectCast(f, VehicleDetailsForm).ActivateHistory()

        Return True

    End Function

End Class
