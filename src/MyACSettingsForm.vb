''' <summary>
''' Lets the user switch twelve MyAutoConnect communication templates on or off, one checkbox per
''' comm type 1 to 12, and open the editors behind them. PrepMe loads each row of myac_templates
''' into the checkbox whose number equals its commtype, and stores the template id in that
''' checkbox's Tag. OK writes every checkbox back as a batch of updates keyed by commtype, then
''' calls MyAC_GetSettings. The Check button runs CheckMyAC twice, with True then False, but only on
''' the comms node and only when no operation is running.
''' </summary>
Public Class MyACSettingsForm

#Region "Form controls"

    Private Sub CheckBut_Click(sender As Object, e As EventArgs) Handles CheckBut.Click
        ' Busy is Static, so it keeps its value between clicks; a click that arrives while a check
        ' is still running returns at once.
        Static Busy As Boolean : If Busy Then Exit Sub
        Busy = True
        DoCheck()
        Busy = False
    End Sub

    Private Sub DoCheck()
        If Glob.GlobModule.CommsNode <> ClientModule.GetAutomationClientName() Then
            UtilModule.MyMsgBox("You are not currently set as the node. Only the node can check for MyAutoConnect communications.", "Automation", False, "")
            Exit Sub
        End If

        If OpModule.CurrentlyPerformingOperation() = True Then
            UtilModule.MyMsgBox("Automation is busy. Try again.", "Automation", False, "")
            Exit Sub
        End If
        ' Both buttons stay disabled for the check, so OK cannot save and close the form partway
        ' through it.
        CheckBut.Enabled = False
        OKBut.Enabled = False

        UtilModule.WaitOn()
        MyACModule.CheckMyAC(True)
        MyACModule.CheckMyAC(False)
        CheckBut.Enabled = True
        OKBut.Enabled = True
        UtilModule.WaitOff()
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Close()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        SaveMyACSettings()
        Close()
    End Sub

    Public Overrides Sub PrepMe()
        LoadMyACSettings()
    End Sub

#End Region

#Region "MyAC Settings"                                  'MYAC SETTINGS =======================================================

    Private Sub LoadMyACSettings()
        Dim DT As DataTable = Nothing
        If MySQLModule.MySQLQuickQuery("Select * from myac_templates", DT, False) = True Then
            For i As Integer = 0 To DT.Rows.Count - 1                                       'get saved setting for each template
                With DT.Rows(i)
                    Dim CommType As Object = .Item("commtype")
                    ' CommType is an Object, so this comparison is late-bound. Rows outside 1 to
                    ' 12 have no matching checkbox and are skipped. For example, a row with
                    ' commtype 3 and active 1 ticks CheckBox3.
                    If CommType >= 1 And CommType <= 12 Then
                        Dim ChkBox As CheckBox = CType(Me.Controls("CheckBox" + CommType.ToString), CheckBox)
                        ' The box is ticked only when active equals 1; any other value leaves it
                        ' unticked.
                        ChkBox.Checked = (.Item("active") = 1)
                        ChkBox.Tag = .Item("templateid")
                    End If
                End With
            Next
        End If
        ' Runs whether or not the query succeeded.
        MySQLModule.CleanupDT(DT)
    End Sub

    Private Sub SaveMyACSettings()
        Dim SQL As String = ""
        For cb As Integer = 1 To 12
            Dim chkbox As CheckBox = CType(Me.Controls("CheckBox" + cb.ToString), CheckBox)
            ' CInt(CheckState) gives 0 for unchecked and 1 for checked. For example, a ticked
            ' CheckBox5 adds "UPDATE myac_templates SET active = 1 WHERE commtype = 5" to SQL, and
            ' all twelve statements run in one MySQLExecute call.
            MySQLModule.AddToBatchSQL("UPDATE myac_templates SET active = " & CInt(chkbox.CheckState) & " WHERE commtype = " & cb, SQL, False, False)
        Next
        If SQL <> "" Then MySQLModule.MySQLExecute(SQL, False, "MyAC settings", False)
        ' Called after the write, so anything it reads already includes the saved flags.
        MyACModule.MyAC_GetSettings()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The number passed to DoMyACTemplateDetails matches the button's comm type, as it does
        ' for Buttons 4 to 12.
        FormUtilModule.DoMyACTemplateDetails(2, FormID)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Button3 opens the MyAC templates picklist instead of the details for a single comm type.
        PicklistModule.DoPicklist(PicklistModule.PickMode.PM_MyACTemplates, False, "", 0, 0, "", 0, False, False, False, Nothing)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        FormUtilModule.DoMyACTemplateDetails(4, FormID)
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        FormUtilModule.DoMyACTemplateDetails(5, FormID)
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        FormUtilModule.DoMyACTemplateDetails(6, FormID)
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        FormUtilModule.DoMyACTemplateDetails(7, FormID)
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        FormUtilModule.DoMyACTemplateDetails(8, FormID)
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        FormUtilModule.DoMyACTemplateDetails(9, FormID)
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        FormUtilModule.DoMyACTemplateDetails(10, FormID)
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        FormUtilModule.DoMyACTemplateDetails(11, FormID)
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        FormUtilModule.DoMyACTemplateDetails(12, FormID)
    End Sub

    Private Sub ServicesBut_Click(sender As Object, e As EventArgs) Handles ServicesBut.Click
        ' DependencyID is set to this form's FormID.
        FormUtilModule.MyShowForm(New MyACServicesForm With {.DependencyID = FormID})
    End Sub

#End Region

End Class
