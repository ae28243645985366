' Lets the user edit an HTML email template picked by mode, then save, preview or reset it.
' SetMode must run first: it stores OriginatorID, Mode and Filename, which OK, Preview, Reset and
' PrepMe all rely on. It also loads the file into EEBox. OK writes EEBox back to Filename. Preview
' fills the merge placeholders and opens the result as a temporary page. Reset copies a default
' file over the template and reloads it through PrepMe.
Imports Automation.Glob

Public Class EEEForm
    ''' <summary>
    ''' Stored by SetMode and handed back to it by PrepMe; nothing else here reads it.
    ''' </summary>
    Private OriginatorID As Integer
    ''' <summary>
    ''' Only "EE", "Invoice", "Statement", "Estimate" and "Summary" map to a file; any other value
    ''' leaves Filename empty.
    ''' </summary>
    Private Mode As String
    Private Filename As String
    ' -----------------------------------------------------------------------------------------------------------------------
    Private Sub EEEForm_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
    ' -----------------------------------------------------------------------------------------------------------------------
    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub
    ' -----------------------------------------------------------------------------------------------------------------------
    Public Function SetMode(OrigID As Integer, m As String) As Boolean
        OriginatorID = OrigID
        Mode = m
        ' EE is the only mode whose title differs from the mode name.
        If Mode = "EE" Then
            Me.Text = "Enhanced" & " email template"
        Else
            Me.Text = Mode & " email template"
        End If
        Filename = ""
        If Mode = "EE" Then
            ' Organisation chooses between two EE template files; Reset uses the same test to pick
            ' its default.
            If Organisation = "Zalveno" Then
                Filename = AppDotPath() & "ee\template_zalveno.html"
            Else
                Filename = AppDotPath() & "ee\template.html"
            End If
        End If
        If Mode = "Invoice" Then
            Filename = AppDotPath() & "ee\invoice_email.html"
        End If
        If Mode = "Statement" Then
            Filename = AppDotPath() & "ee\statement_email.html"
        End If
        If Mode = "Estimate" Then
            Filename = AppDotPath() & "ee\estimate_email.html"
        End If
        If Mode = "Summary" Then
            Filename = AppDotPath() & "ee\summary_email.html"
        End If
        ' Reached for any mode outside the five above, so the form keeps no usable Filename.
        If Filename = "" Then
            MyMsgBox("No " & Mode & " template filename specified.", "Automation", False, "")
            Return False
        End If
        If MyFileExists(Filename) Then
            EEBox.Text = MyReadFile(Filename)
        Else
            EEBox.Text = ""
            If Mode = "EE" Then
                MyMsgBox("Unable to locate " & Mode & " template file: " & Filename, "Automation", False, "")
                Return False
            End If
        End If
        Return True
    End Function
    ' -----------------------------------------------------------------------------------------------------------------------
    Public Overrides Sub PrepMe()
        ' Reset runs this once it has copied the default back: the box shows the file again.
        SetMode(OriginatorID, Mode)
    End Sub
    ' -----------------------------------------------------------------------------------------------------------------------
    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        MyWriteFile(Filename, EEBox.Text, False)
        Me.Close()
    End Sub
    ' -----------------------------------------------------------------------------------------------------------------------
    Private Sub PreviewBut_Click(sender As Object, e As EventArgs) Handles PreviewBut.Click
        Try
            DoPreview()
        Catch ex As Exception
            HandleException(ex, "while previewing", "", "PreviewBut_Click")
        End Try
    End Sub
    ' -----------------------------------------------------------------------------------------------------------------------
    Private Sub DoPreview()
        Dim preview As String = AppDotPath() & "\ee\temp.html"
        Dim s As String = EEBox.Text

        ' Site placeholders take real values from GlobModule, and client and vehicle placeholders
        ' take fixed sample text, so the layout can be checked without a real client.
        s = s.Replace("<!--SiteName-->", GlobModule.Sitename)
        s = s.Replace("<!--SiteAddress-->", GlobModule.SiteAddress)
        s = s.Replace("<!--SiteSuburb-->", GlobModule.SiteSuburb)
        s = s.Replace("<!--SiteState-->", GlobModule.SiteState)
        s = s.Replace("<!--SitePostCode-->", GlobModule.SitePostCode)
        s = s.Replace("<!--SitePhone-->", GlobModule.SitePhone)
        ' Formats as the day without a leading zero, the full month name, then the four-digit
        ' year.
        s = s.Replace("<!--Date-->", DateTime.Now.ToString("d MMMM yyyy"))
        s = s.Replace("<!--ClientName-->", "Joe Smith")
        s = s.Replace("<!--ClientFirstName-->", "Joe")
        s = s.Replace("<!--ClientContact-->", "Mr Smith")
        s = s.Replace("<!--ClientSalutation-->", "Valued Client")
        s = s.Replace("<!--ClientAddress-->", "22 Smith St")
        s = s.Replace("<!--ClientSuburb-->", "Smithville")
        s = s.Replace("<!--ClientState-->", "WA")
        s = s.Replace("<!--ClientPostCode-->", "6000")
        s = s.Replace("<!--HomePhone-->", "9800 4500")
        s = s.Replace("<!--WorkPhone-->", "7800 6700")
        s = s.Replace("<!--Mobile-->", "0409 999 999")
        s = s.Replace("<!--VehicleMake-->", "Holden")
        s = s.Replace("<!--VehicleModel-->", "Commodore")
        s = s.Replace("<!--VehicleRegistration-->", "REG123")
        s = s.Replace("<!--ServiceDue-->", "Major Service")
        s = s.Replace("<!--ServiceDate-->", DateTime.Now.ToString("d MMMM yyyy"))
        ' BookingURL has no sample, so its placeholder simply disappears.
        s = s.Replace("<!--BookingURL-->", "")

        ' Removes every "cid:" prefix, so a source such as cid:logo.png becomes logo.png and
        ' resolves relative to temp.html in the ee folder.
        s = s.Replace("cid:", "")

        ' Overwrites the same temp.html on each preview, then LaunchURL opens it.
        MyWriteFile(preview, s, False)
        LaunchURL(preview)
    End Sub
    ' -----------------------------------------------------------------------------------------------------------------------
    Private Sub ResetBut_Click(sender As Object, e As EventArgs) Handles ResetBut.Click
        Dim s1, s2 As String
        ' Reset copies the underscore-prefixed default over the template for the current Mode, and
        ' then PrepMe runs.
        If YesNo("Are you sure you want to reset to default?", "Reset to default?") Then
            ' For non-EE modes the default sits beside the template with "_" prefixed, e.g.
            ' ee\invoice_email.html becomes ee\_invoice_email.html. For EE both paths are rebuilt
            ' from Organisation.
            If Mode <> "EE" Then
                s1 = IO.Path.Combine(IO.Path.GetDirectoryName(Filename), "_" & IO.Path.GetFileName(Filename))
                s2 = Filename
            ElseIf Organisation = "Zalveno" Then
                s1 = AppDotPath() & "\ee\_template_zalveno.html"
                s2 = AppDotPath() & "\ee\template_zalveno.html"
            Else
                s1 = AppDotPath() & "\ee\_template.html"
                s2 = AppDotPath() & "\ee\template.html"
            End If
            If MyFileExists(s1) Then
                ' After a successful copy, PrepMe reloads EEBox from disk, which discards any
                ' unsaved edits in the box.
                If MyFileCopy(s1, s2, False) Then
                    MyMsgBox("Reset complete.", "Automation", False, "")
                    PrepMe()
                Else
                    MyMsgBox("Unable to reset - could not overwrite template file.", "Automation", False, "")
                End If
            Else
                MyMsgBox("Unable to reset - could not find original template file.", "Automation", False, "")
            End If
        End If
    End Sub
    ' -----------------------------------------------------------------------------------------------------------------------
    Private Sub ImagesBut_Click(sender As Object, e As EventArgs) Handles ImagesBut.Click
        ' Opens the RemotePicForm, passing this form's FormID.
        GoToUniqueForm(GetType(RemotePicForm), True, FormID)
    End Sub
    ' -----------------------------------------------------------------------------------------------------------------------
    Private Sub MergeBut_Click(sender As Object, e As EventArgs) Handles MergeBut.Click
        ' Points the merge menu at EEBox first, so its insertions land in the template, then shows
        ' the menu just below the button.
        SetMergeBox(EEBox)
        EEMergeContextMenu.Show(MergeBut, New Point(0, MergeBut.Height))
    End Sub
    ' -----------------------------------------------------------------------------------------------------------------------
    Public Sub InsertPic(URL As String)
        EEBox.SelectedText = " <img src='" & URL & "'> "
    End Sub
    ' -----------------------------------------------------------------------------------------------------------------------
End Class
