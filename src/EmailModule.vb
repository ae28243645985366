' Sends one email over SMTP with optional CC addresses, up to two attachments and an embedded
' image. MySendEmail is the entry point: it refuses a second send while one is running, shows wait
' and status UI, and turns any exception into the returned message. MySendEmail_ validates the
' inputs and picks SMTP settings, either fixed values when Config UMM is "Yes" or values from the
' Config ini keys. It then builds the MailMessage and sends it. Both return an empty string on
' success and readable error text otherwise, and NotifyUMM posts a record after a successful send
' under the UMM setting.
Imports System.Net
Imports System.Net.Mail
Imports System.Web
Imports System.Exception
Imports BinaryClone
Imports Automation.Glob

Module EmailModule

    ''' <summary>
    ''' Set for the length of MySendEmail, so a call made while a send is in progress returns an
    ''' error instead of sending.
    ''' </summary>
    Dim SendingEmail As Boolean

    ''' <summary>
    ''' Returns "" on success, otherwise the error text. quiet suppresses both the status window and
    ''' the exception dialogs. A status window is created here only when quiet is False and no SF is
    ''' given, and SF, not SS, is passed down for progress updates.
    ''' </summary>
    Public Function MySendEmail(ToName As String, ToEmail As String, ESubject As String, EBody As String, Optional fpath As String = "", Optional cc As String = "", Optional quiet As Boolean = False, Optional html As Boolean = False, Optional embed As String = "", Optional fpath2 As String = "", Optional SF As StatusForm = Nothing) As String
        Dim ret As String = ""

        Dim SS As StatusForm = Nothing

        If SendingEmail Then
            ret = "Unable to email - already sending email."

            Return ret
        End If

        SendingEmail = True

        Dim stat = Not quiet

        WaitOn()

        If stat AndAlso SF Is Nothing Then SS = CreateStatus("Sending email...")

        Try
            ret = MySendEmail_(ToName, ToEmail, ESubject, EBody, fpath, cc, quiet, html, embed, fpath2, SF)
        Catch ex As Exception
            If Not quiet Then DisplayException(ex, "while sending email [stage 1]", "", "MySendEmail")
            ret = ex.Message
        End Try

        If stat Then NoStatus(SS)

        WaitOff()

        SendingEmail = False

        Return ret
    End Function

    Private Function MySendEmail_(ToName As String, ToEmail As String, ESubject As String, EBody As String, Optional fpath As String = "", Optional cc As String = "", Optional quiet As Boolean = False, Optional html As Boolean = False, Optional embed As String = "", Optional fpath2 As String = "", Optional SF As StatusForm = Nothing) As String
        Dim SMTPFrom As String = ""
        Dim SMTPReplyTo As String = ""
        Dim UMM As String
        Dim FromName As String
        Dim Subject As String
        Dim Body As String
        Dim MailServer As String
        Dim MailPort As Integer
        Dim MailUser As String
        Dim MailPass As String
        Dim ret As String = ""

        ' Names are flattened and stripped of double quotes before they are used as MailAddress
        ' display names.
        ToName = DoubleQuotesOut(Flatten(ToName))
        FromName = DoubleQuotesOut(Flatten(Sitename))
        Subject = Flatten(ESubject)
        Body = EBody

        ' All three missing-field checks run before returning, so the caller sees every problem at
        ' once. For example, an empty subject and body give "No subject specified. No body
        ' specified."
        If ToEmail = "" Then
            ret &= "No email address specified."
        End If

        If Subject = "" Then
            If ret <> "" Then ret &= " "
            ret &= "No subject specified."
        End If

        If Body = "" Then
            If ret <> "" Then ret &= " "
            ret &= "No body specified."
        End If

        If ret <> "" Then
            MySendEmail_ = ret
            Exit Function
        End If

        ' "Yes" selects a fixed relay configuration with the site email as reply-to. Any other
        ' value reads the SMTP settings from the Config section.
        UMM = GetIniVal("Config", "UMM")

        If UMM = "Yes" Then
            SMTPFrom = "noreply@relay.example"
            SMTPReplyTo = SiteEmail
            MailServer = "relay.example"
            MailPort = 587
            MailUser = "mailer@relay.example"
            MailPass = "<SMTP_PASSWORD>"
        Else
            ' From and Reply-To fall back to SiteEmail when blank; only a missing MailServer stops
            ' the send here.
            SMTPFrom = GetIniVal("Config", "SMTPFrom")

            If SMTPFrom = "" Then
                SMTPFrom = SiteEmail
            End If

            SMTPReplyTo = GetIniVal("Config", "SMTPReplyTo")

            If SMTPReplyTo = "" Then
                SMTPReplyTo = SiteEmail
            End If

            MailServer = GetIniVal("Config", "MailServer")

            If MailServer = "" Then
                ret = "You have not entered your SMTP server in settings."
                MySendEmail_ = ret
                Exit Function
            End If

            MailPort = GetInteger(GetIniVal("Config", "SMTPPort"))

            ' A port that reads as 0 falls back to 587.
            If MailPort = 0 Then MailPort = 587

            MailUser = GetIniVal("Config", "SMTPUser")
            MailPass = GetIniVal("Config", "SMTPPass")
        End If

        Dim mail = New MailMessage()
        ' A GoTo exitit from inside this block still runs the Finally, so the message is disposed
        ' on every path out.
        Try

        If InStr(ToEmail, ";") <> 0 Then
            Dim bits As String()
            Dim addr As String

            bits = Split(ToEmail, ";")

            If IsArray(bits) Then
                ' check and add each email to the main direct address list
                For ctr = LBound(bits) To UBound(bits)
                    addr = Trim(bits(ctr))
                    If Not ValidEmail(addr) Then
                        ret = "Invalid email in multiple To email addresses: " & addr
                        GoTo exitit
                    End If
                    mail.To.Add(New MailAddress(addr, ToName))
                Next ctr
            Else
                ret = "Invalid multiple To email addresses."
                GoTo exitit
            End If
        Else
            If Not ValidEmail(ToEmail) Then
                ret = "Invalid To email address: " & ToEmail
                GoTo exitit
            Else
                mail.To.Add(New MailAddress(ToEmail, ToName))
            End If
        End If

        ' CC follows the same ";" rules as To, but its addresses get no display name.
        If cc <> "" Then
            If InStr(cc, ";") <> 0 Then
                Dim bits As String()
                Dim addr As String

                bits = Split(cc, ";")

                If IsArray(bits) Then
                    ' check and add each email to the main direct address list
                    For ctr = LBound(bits) To UBound(bits)
                        addr = Trim(bits(ctr))

                        If Not ValidEmail(addr) Then
                            ret = "Invalid email in multiple CC ema il addresses: " & addr
                            GoTo exitit
                        End If

                        mail.CC.Add(New MailAddress(addr))
                    Next ctr
                Else
                    ret = "Invalid multiple CC email addresses."
                    GoTo exitit
                End If
            Else
                If Not ValidEmail(cc) Then
                    ret = "Invalid CC email address: " & cc
                    GoTo exitit
                Else
                    mail.CC.Add(New MailAddress(cc))
                End If
            End If
        End If

        ' Attachments belong to the message and are released when it is disposed in the Finally
        ' block.
        If fpath <> "" Then
            Dim attachment As System.Net.Mail.Attachment
            attachment = New System.Net.Mail.Attachment(fpath)
            mail.Attachments.Add(attachment)
        End If

        If fpath2 <> "" Then
            Dim attachment As System.Net.Mail.Attachment
            attachment = New System.Net.Mail.Attachment(fpath2)
            mail.Attachments.Add(attachment)
        End If

        ' embed is the path of an image file, linked into an HTML alternate view under content ID
        ' "banner.jpg". The HTML can then refer to it as cid:banner.jpg.
        If embed <> "" Then
            Dim body1 As AlternateView
            body1 = System.Net.Mail.AlternateView.CreateAlternateViewFromString(EBody, Nothing, System.Net.Mime.MediaTypeNames.Text.Html)
            Dim sampleImageFile As New System.Net.Mail.LinkedResource(embed)
            sampleImageFile.ContentId = "banner.jpg"
            body1.LinkedResources.Add(sampleImageFile)
            mail.AlternateViews.Add(body1)
        End If

        mail.Body = EBody

        If html Then
            mail.IsBodyHtml = True
        End If

        ' Both From and Reply-To show the site name as their display name.
        If SMTPFrom <> "" Then mail.From = New MailAddress(SMTPFrom, FromName)
        If SMTPReplyTo <> "" Then mail.ReplyToList.Add(New MailAddress(SMTPReplyTo, FromName))

        mail.Subject = Subject
        mail.Body = Body

        ' Sends over SSL with the chosen credentials and a 10-second timeout, since Timeout is in
        ' milliseconds.
        Dim smtp As New SmtpClient()

        smtp.Host = MailServer
        smtp.Port = MailPort
        smtp.UseDefaultCredentials = False
        smtp.Credentials = New NetworkCredential(MailUser, MailPass)
        smtp.DeliveryMethod = SmtpDeliveryMethod.Network
        smtp.EnableSsl = True
        smtp.Timeout = 10000

        StatusUpdate(SF, "Sending email via " & smtp.Host.ToString & ":" & smtp.Port.ToString & "...", False)
        ' A send failure is caught here and returned as the message. The catch in MySendEmail
        ' therefore sees only exceptions raised while the message is being built.
        Try
            smtp.Send(mail)
        Catch skippy As Exception
            If Not quiet Then
                DisplayException(skippy, "while sending email [stage 2]", "", "MySendEmail_")
            End If
            ret = skippy.Message
        End Try

        smtp.Dispose()
        Finally
            mail.Dispose()
        End Try

exitit:
        ' The notification goes out only for the fixed relay configuration, and only when no error
        ' was recorded.
        If UMM = "Yes" AndAlso ret = "" Then
            NotifyUMM()
        End If

        MySendEmail_ = ret
    End Function

    ''' <summary>
    ''' Posts MBOID and the current date as form fields; nothing MyPostURL returns is used.
    ''' </summary>
    Private Sub NotifyUMM()
        Dim postdata As System.Collections.Generic.Dictionary(Of String, String)
        Dim url As String = "https://notify.example/sms/umms.php"

        postdata = New System.Collections.Generic.Dictionary(Of String, String)

        postdata.Clear()
        postdata.Add("MBOID", CStr(MBOID))
        postdata.Add("SendDate", CStr(GetMyDateFromDate(Now)))

        MyPostURL(url, postdata)
    End Sub

End Module
