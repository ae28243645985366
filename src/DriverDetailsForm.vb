Public Class DriverDetailsForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' Closes without writing control contents back.
    ''' </summary>
    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' A name of only spaces counts as blank because of Trim, and blocks the save with a message.
    ''' </summary>
    Private Function DriverOK() As Boolean

        ' Can't have this empty
        If Trim(Me.DriverName.Text) = "" Then
            MyMsgBox("You must enter a driver name.", "Automation", False, "")
            Return False
        End If

        Return True

    End Function

    ' prevent repeat click before finished
    Private eg As Boolean
    ''' <summary>
    ''' Ignores clicks while a save is running; the flag is cleared before Close, so a failed save
    ''' leaves the dialog open and clickable again.
    ''' </summary>
    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If eg Then Return
        eg = True
        Dim success = DoOKButClick()
        eg = False
        If success Then Me.Close()

    End Sub

    ''' <summary>
    ''' Returns False, leaving the dialog open, when validation or the write-back fails; the main
    ''' form only hears of the change once both pass.
    ''' </summary>
    Private Function DoOKButClick() As Boolean

        ' Check contents of controls first
        If Not DriverOK() Then Return False

        ' Save control contents back to data table
        ' If error, display message box
        If Not UpdateForm(Me, True, False) Then Return False

        ' update original values
        ' only needed for edit jobs
        ' call this only after all updates done
        ' for original values to be usable in the new screen
        SaveOriginalValues()

        ' Update main form and tell it to save items
        FinishForm(Me, "", 0)

        Return True

    End Function

    Private Sub DriverDetailsForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        CalendarActivate(Me)

    End Sub

    Private Sub BirthDateBut_Click(sender As Object, e As EventArgs) Handles BirthDateBut.Click
        CalendarSelector(Me, BirthDate)

    End Sub

    Private Sub ExpiryDateBut_Click(sender As Object, e As EventArgs) Handles ExpiryDateBut.Click
        CalendarSelector(Me, ExpiryDate)

    End Sub

End Class
