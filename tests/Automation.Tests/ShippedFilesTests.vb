Imports System.IO

''' <summary>
''' The files that the program reads beside it, as shipped: the licensed vehicle tester audit items
''' (Data\roadworthy.sql) and the enhanced email template, its default and banner (ee\).
''' </summary>
<Collection("Program")>
Public Class ShippedFilesTests

    ''' <summary>
    ''' A new audit lists the 28 shipped requirements unticked, and ticks made on it are saved. Each
    ''' grid row reads as its cell texts joined by "|", so "1|Testing licence current and on
    ''' display|False|" is item 1, its text, unticked and an empty last cell.
    ''' </summary>
    <Fact>
    Public Sub NewAuditListsTheShippedRequirementsAndKeepsItsTicks()
        RunReport("Licensed vehicle tester audits")
        Dim RF = Opened(Of RoadworthyForm)()
        Ui(Sub() RF.NewBut.PerformClick())
        Dim AF = Opened(Of AuditForm)()
        Dim Items = GridTexts(AF.AuditGrid)
        Assert.Equal(28, Items.Count)
        Assert.Equal("1|Testing licence current and on display|False|", Items(0))
        ' Column 2 holds the tick. Zero-based rows 1 and 27 are items 2 and 28, the second and the
        ' last.
        ClickCell(AF.AuditGrid, 1, 2)
        ClickCell(AF.AuditGrid, 27, 2)
        Ui(Sub()
               AF.Auditor.Text = "Auditor39"
               AF.OKBut.PerformClick()
           End Sub)
        ' The auditor name typed in is unique to this test, so it finds the one audit just saved.
        Dim A = CInt(Scalar("SELECT AuditID FROM Audits WHERE Auditor = 'Auditor39'"))
        Ui(Sub()
               ' Edit acts on the current row, so the row whose first cell holds the saved AuditID
               ' is made current first.
               RF.AuditGrid.SetCurRow(Enumerable.Range(0, RF.AuditGrid.Rows.Count).First(Function(r) CInt(RF.AuditGrid.CellValues(r, 0)) = A))
               RF.EditBut.PerformClick()
           End Sub)
        Items = GridTexts(Opened(Of AuditForm)().AuditGrid)
        ' Ticks on rows 1 and 27 come back as items 2 and 28, and the other 28 - 2 = 26 stay
        ' unticked.
        Assert.Equal({"2", "28"}, Items.Where(Function(x) x.Contains("|True|")).Select(Function(x) x.Split("|"c)(0)))
        Assert.Equal(26, Items.Where(Function(x) x.Contains("|False|")).Count())
    End Sub

    <Fact>
    Public Sub EnhancedEmailTemplateIsEditedAndResetToTheShippedOne()
        Dim Template = Path.Combine(Application.StartupPath, "ee", "template.html")
        ' _template.html is the default that Reset brings back, so the whole saved template must
        ' equal it, character for character.
        Dim Shipped = File.ReadAllText(Path.Combine(Application.StartupPath, "ee", "_template.html"))
        Dim C = SettingsTests.SiteSettings()
        ' Each call presses Edit again and returns the newly opened editor, so the second editor
        ' reads the template as it was saved.
        Dim Edit = Function()
                       Press(C.EditEEBut)
                       Return Opened(Of EEEForm)()
                   End Function
        Dim E = Edit()
        Assert.True(E IsNot Nothing, SeenText())
        Assert.Contains("<!--BookingURL-->", Ui(Function() E.EEBox.Text))
        Ui(Sub()
               E.EEBox.Text = E.EEBox.Text.Replace("Book your service", "Book your service today 39")
               E.OKBut.PerformClick()
           End Sub)
        E = Edit()
        Assert.Contains("Book your service today 39", Ui(Function() E.EEBox.Text))
        ' The Yes is queued before Reset is clicked because Reset asks for confirmation while the
        ' click runs.
        Answer(Click("Yes"))
        Ui(Sub() E.ResetBut.PerformClick())
        Assert.Contains("Reset complete.", Seen.Last())
        ' The editor shows the default again, so OK keeps it.
        Ui(Sub() E.OKBut.PerformClick())
        Assert.Equal(Shipped, File.ReadAllText(Template))
    End Sub

    <Fact>
    Public Sub EnhancedRemindersGoOutOnTheShippedTemplateWithItsBanner()
        ' The "N" format is 32 hex digits with no hyphens. Putting it in every email address ties
        ' the mail files to this run alone, so Found picks up no older mail.
        Dim Tag = Guid.NewGuid.ToString("N")
        For Each N In {"Ann", "Bob"}
            Dim C = NewClient("Ship39", "FirstName", N, "PostCode", "9391", "Email", N & "." & Tag & "@ship39.example")
            Dim S = Add("Services", "Service", "Ship39 service", "Code", "Ship39" & N)
            ' Each client gets one reminder, with its own vehicle and service. DateOn is a
            ' digit-packed date that falls inside the range typed in below.
            Add("ServiceReminders", "ClientID", C, "VehicleID", NewVehicle(C, "SHIP39" & N), "ServiceID", S, "DateOn", 20310615, "OdoOn", 90000)
        Next
        ' Enhanced emails are on only for this test. Finally turns them off and clears the office
        ' email again, even when an assertion fails.
        SetSiteSettings("Email", "office.jobs39@example.com", "DBEnhancedEmails", 1)
        Try
            ' The marketing extract of the clients due for a service in June 2031 in the post code.
            Ui(Sub() MainOption("Marketing"))
            Dim M = Opened(Of MarketingForm)()
            Answer(Function(F)
                       Dim D = TryCast(F, DateRangeForm)
                       If D Is Nothing Then Return False
                       D.StartDate.Text = "01/06/31"
                       D.EndDate.Text = "30/06/31"
                       D.OKBut.PerformClick()
                       Return True
                   End Function)
            Ui(Sub()
                   M.SRChoose.PerformClick()
                   M.SRCheck.Checked = True
                   M.PostCodes.Text = "9391"
                   M.OKBut.PerformClick()
               End Sub)
            Dim R = Opened(Of ResultsForm)()
            Answer(Function(F)
                       Dim CF = TryCast(F, ConfirmForm)
                       If CF Is Nothing Then Return False
                       CF.ConfirmCheck.Checked = True
                       CF.YesBut.PerformClick()
                       Return True
                   End Function)
            Ui(Sub() R.EnhancedEmailBut.PerformClick())
            ' StartsWith is used because the message may carry more text after the count.
            Assert.True(Seen.Last().StartsWith("2 emails sent successfully."), SeenText())
            Dim Mail = Found(StubFolder("mail"), Tag)
            Assert.Equal(2, Mail.Count)
            Dim Banner = Convert.ToBase64String(File.ReadAllBytes(Path.Combine(Application.StartupPath, "ee", "banner.jpg")))
            For Each N In {"Ann", "Bob"}
                Dim One = Mail.Single(Function(x) x.Contains(N & "." & Tag))
                ' The HTML part is quoted-printable: soft line breaks and "=" as =3D.
                Dim Html = One.Replace("=" & vbCrLf, "").Replace("=3D", "=")
                Assert.Contains("<p>" & N & " Ship39<br>", Html)
                Assert.Contains("Dear " & N & ", your SHIP39" & N & " is due for its Ship39 service on 15 June 2031.", Html)
                Assert.Contains("Content-ID: <banner.jpg>", One, StringComparison.OrdinalIgnoreCase)
                ' MIME wraps base64 lines, so line breaks are removed before the banner's base64
                ' is looked for.
                Assert.Contains(Banner, One.Replace(vbCrLf, ""))
            Next
            Ui(Sub() R.Dispose())
        Finally
            SetSiteSettings("Email", "", "DBEnhancedEmails", 0)
        End Try
    End Sub
End Class
