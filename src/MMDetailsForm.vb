Imports Automation.Glob

Public Class MMDetailsForm
    ' make/model details routines

    Private Sub MMDetailsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        CalendarActivate(Me)

    End Sub

    ''' <summary>
    ''' The locks read IsSystem as it stands now, so it must be loaded before this runs.
    ''' </summary>
    Public Overrides Sub PrepMe()
        ' sets up the form when its is selected 

        ' lock the fields of system records
        MyLock(Make, IsSystem.Checked)
        ' Model and Series are left editable on system records.
        MyLock(EngineType, IsSystem.Checked)
        MyLock(SeriesFromDate, IsSystem.Checked)
        ' Each calendar button is disabled along with the date box it fills.
        SFDBut.Enabled = Not IsSystem.Checked
        MyLock(SeriesToDate, IsSystem.Checked)
        STDBut.Enabled = Not IsSystem.Checked

    End Sub

    Private Sub SFDBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SFDBut.Click

        CalendarSelector(Me, SeriesFromDate)

    End Sub

    Private Sub STDBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles STDBut.Click

        CalendarSelector(Me, SeriesToDate)

    End Sub

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click

        Me.Close()

    End Sub
    ''' <summary>
    ''' Checks run in order make, model, then series and engine type, and stop at the first empty
    ''' field, focusing it. A field holding only spaces counts as filled. A read-only field is not
    ''' checked.
    ''' </summary>
    Private Function RecordOK() As Boolean

        ' routine to check the make/model record as a whole is acceptable

        ' make must be entered (if not locked)
        If Not Make.ReadOnly AndAlso Make.Text = "" Then
            MyMsgBox("You must enter the make.", "Automation", False, "")
            MyControlFocus(Make)
            Return False
        End If

        ' model  must be entered (if not locked)
        If Not Model.ReadOnly AndAlso Model.Text = "" Then
            MyMsgBox("You must enter the model.", "Automation", False, "")
            MyControlFocus(Model)
            Return False
        End If

        If Organisation = "Zalveno" Then

            ' series must be entered (if not locked)
            If Not Series.ReadOnly AndAlso Series.Text = "" Then
                MyMsgBox("You must enter the series.", "Automation", False, "")
                MyControlFocus(Series)
                Return False
            End If

            ' engine type must be entered (if not locked)
            If Not EngineType.ReadOnly AndAlso EngineType.Text = "" Then
                MyMsgBox("You must enter the engine type.", "Automation", False, "")
                MyControlFocus(EngineType)
                Return False
            End If

        End If

        Return True

    End Function

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click

        ' update record
        If RecordOK() Then
            ' Original values are updated only after a successful update. On failure the form
            ' stays open.
            If UpdateForm(Me, False, False) Then

                ' make a copy of the original record
                SaveOriginalValues()

                ' form is completed
                FinishForm(Me, "", 0)

            End If
        End If

    End Sub

End Class
