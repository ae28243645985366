' Lets the user email or print account statements for every client listed in the grid over a
' chosen date range, marking each row with a tick or cross as it is processed. The remittance,
' zero-balance and aging options are read from the ini file when the form loads and written back
' when it closes. The DoingStatements flag blocks a second run, closing, removing rows, previewing
' and client-update refreshes while a run is in progress. ProcessStatements wraps the worker
' ProcessStatements_ with batch print setup and teardown. After a run, ticked rows are removed so
' that a retry covers only the crossed ones, and the form closes only if no row failed.
Imports Automation.Glob

Public Class ESRForm
    ''' <summary>
    ''' Set True for the whole of ProcessStatements and reset afterwards. CheckDoing and MyEvent
    ''' read it.
    ''' </summary>
    Dim DoingStatements As Boolean 'so we dont try to do several at once
    ''' <summary>
    ''' The last, headerless column set up in PrepMe. StatementTick puts the tick or cross image
    ''' here plus a marker value (" " for success, "" for failure) that the removal loop reads.
    ''' </summary>
    Const COL_TICK As Integer = 5

    Private Sub ESRForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        MyDateComboLoad(Me, False, "")

        LoadStatementSettings()

        CreateImageList()
    End Sub

    Private Sub CreateImageList()
        Dim ilist As New ImageList

        ' The order matters: the tick is image index 0 and the cross is index 1, which
        ' StatementTick relies on.
        ilist.Images.Add(My.Resources.ImageResource.tickpic)
        ilist.Images.Add(My.Resources.ImageResource.crosspic)
        PickGrid.ImageList = ilist
    End Sub

    Public Overrides Sub MyEvent(ByVal what As String, ByVal id As Object)
        'client update event
        If DoingStatements Then Exit Sub
        ' Only "Client Update" is acted on. Every row whose hidden ID in column 0 matches gets its
        ' name, address and email refreshed; the balance in column 4 is left as it was.
        Select Case what
            Case "Client Update"
                'see if we're displaying this one so we can update client name lists

                Dim clientid As Integer = GetInteger(id)
                Dim i As Integer

                For i = 0 To PickGrid.Rows.Count - 1
                    If GetInteger(PickGrid.CellValues(i, 0)) = clientid Then
                        'our client, update if required
                        PickGrid.CellValues(i, 1) = GetClient(clientid)
                        Dim address As String = RetrieveClientAddress(clientid)
                        ' Line breaks in the address are turned into spaces so it shows on one
                        ' grid line.
                        address = address.Replace(vbNewLine, " ")
                        PickGrid.CellValues(i, 2) = address
                        PickGrid.CellValues(i, 3) = GetClientEmail(clientid)
                    End If
                Next

        End Select
    End Sub

    Public Overrides Sub PrepMe()
        ' Column 0 holds the client ID, columns 1 to 3 hold name, address and email, column 4
        ' holds the balance, and column 5 is COL_TICK.
        SetupGridFromArray(PickGrid, {"_ClientID", "Client/Company", "Address", "Email", "Balance", ""})
        GridColumnCurrency(PickGrid, 4)
    End Sub

    Private Sub LoadStatementSettings()
        ' The ini stores "1" for checked. Any other or missing value leaves the box unchecked.
        RemitCheck.Checked = (GetInteger(GetIniVal("Print", "PrintRemittance")) = 1)
        ZeroCheck.Checked = (GetInteger(GetIniVal("Print", "ExcludeZero")) = 1)
        ' If the stored aging text is not found the combo is left empty, so it defaults to "By
        ' date". Only "By allocation" changes the report calls.
        FindComboStringValue(AgeCombo, GetIniVal("Print", "Aging"))
        If AgeCombo.Text = "" Then
            AgeCombo.Text = "By date"
        End If
    End Sub

    Private Sub SaveStatementSettings()
        SetIniVal("Print", "PrintRemittance", If(RemitCheck.Checked = True, "1", "0"))
        SetIniVal("Print", "ExcludeZero", If(ZeroCheck.Checked = True, "1", "0"))
        SetIniVal("Print", "Aging", AgeCombo.Text)
    End Sub

    Public Overrides Sub ExtraFormClosingLogic()
        SaveStatementSettings()
    End Sub

    Public Overrides Function ExtraCancelReason() As Boolean
        ' Returning True cancels closing while a run is in progress, after telling the user why.
        Return CheckDoing() 'dont close if doing statements
    End Function

    ''' <summary>
    ''' Shows a wait message as a side effect. Every caller exits when this returns True.
    ''' </summary>
    Private Function CheckDoing() As Boolean
        If DoingStatements Then
            MyMsgBox("Please wait for statement processing to complete.", "Automation", False, "")
        End If

        Return DoingStatements
    End Function

    Private Sub RemoveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveBut.Click
        'remove current client from list
        If PickGrid.CurRow Is Nothing OrElse CheckDoing() Then Exit Sub
        PickGrid.Rows.RemoveAt(PickGrid.CurRow.Index)

    End Sub

    Private Sub EmailBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmailBut.Click
        If CheckDoing() Then Exit Sub
        ProcessStatements("Email")
    End Sub

    Private Sub PrintBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintBut.Click
        If CheckDoing() Then Exit Sub
        ProcessStatements("Print")
    End Sub

    Private Sub OKBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBut.Click
        If CheckDoing() Then Exit Sub
        Me.Close()
    End Sub

    Private Sub PickGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PickGrid.Click

    End Sub

    Private Sub PickGrid_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles PickGrid.CellDoubleClick
        'show selected client
        If PickGrid.CurRow Is Nothing Then Exit Sub
        DoClientDetails(GetInteger(PickGrid.CellValues(PickGrid.CurRow.Index, 0)), 0)
    End Sub

    Private Sub ProcessStatements(ByVal how As String)
        ' A second guard in case this is reached while a run is already going. The flag is set
        ' before batch printing starts so other handlers are blocked from here on.
        If DoingStatements Then Exit Sub

        DoingStatements = True

        BatchPrintInitialise("Statements")

        Dim ok As Boolean = False

        Try
            ' An exception from the worker is reported and leaves ok False. The flag is still
            ' cleared and the batch printer released below, so the form stays usable.
            ok = ProcessStatements_(how)
        Catch ex As Exception
            HandleException(ex, "while processing statements", "", "ProcessStatements")
        End Try

        'drop printer
        BatchPrintClear()

        DoingStatements = False

        ' Closes only when the worker returned True, meaning validation passed and no row was
        ' counted as failed.
        If ok Then
            'close form if everything ok
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The how argument is "Email" or "Print". Returns False early on a zero (invalid) date, a
    ''' missing site email or a declined confirmation, before any row is touched. Otherwise it
    ''' returns True only when notok ends at zero.
    ''' </summary>
    Private Function ProcessStatements_(ByVal how As String) As Boolean
        'returns: true if everything ok, false if not

        'process statements.... how=Email, Print

        Dim fromdate As Integer
        Dim todate As Integer
        Dim PDF As String = ""
        Dim filename As String = ""

        fromdate = GetMyDateFromString(StartDate.Text)
        todate = GetMyDateFromString(EndDate.Text)

        If fromdate = 0 Then
            MyMsgBox("Invalid start date.", "Automation", False, "")
            Return False
        End If

        If todate = 0 Then
            MyMsgBox("Invalid end date.", "Automation", False, "")
            Return False
        End If

        If how = "Email" Then
            If SiteEmail = "" Then
                MyMsgBox("You must set your site email address in settings first.", "Automation", False, "")
                Return False
            End If

            If Not YesNo("Are you sure you want to email these statements?", "Send email?") Then Return False
        End If

        If how = "Print" Then
            If Not YesNo("Are you sure you want to print these statements?", "Print statements?") Then Return False
        End If

        'lets get started!

        WaitOn()

        Dim ok As Integer = 0
        Dim notok As Integer = 0
        Dim [nothing] As Integer = 0

        Dim ss As StatusForm = Nothing

        If how = "Email" Then
            'email - create email directory
            ss = CreateStatus("Emailing statements...")
            ' Email PDFs go in a PDF folder under the application path, one file per client named
            ' from SafeName of the client name.
            PDF = AppDotPath() & "\PDF\"
            MyDirectoryCreate(PDF)
        End If

        If how = "Print" Then
            ss = CreateStatus("Printing statements...")
        End If


        Dim clientid As Integer
        Dim clientname As String
        Dim clientemail As String
        Dim ccemail As String
        Dim res As Integer
        Dim i As Integer
        Dim message As String = ""
        Dim body As String
        Dim usetemplate As Boolean
        Dim sendresult As String
        Dim emailerrors As String = ""

        Try
        ' For email, a row with no address is crossed and counted as failed without generating a
        ' report.
        For i = 0 To PickGrid.Rows.Count - 1

            clientid = GetInteger(PickGrid.CellValues(i, 0))
            clientname = PickGrid.CellValues(i, 1)
            clientemail = PickGrid.CellValues(i, 3)
            ccemail = GetCCEmail(clientid) 'fetch the current site email account ccemail address
            filename = ""

            If how = "Email" Then
                If clientemail = "" Then
                    StatementTick(i, 0)
                    notok += 1
                    Continue For
                Else
                    filename = PDF & "Statement for " & SafeName(clientname) & ".pdf"
                End If
            End If

            ' For printing, filename is empty. The last argument is True only when aging is "By
            ' allocation". The result code drives the tick and counters below.
            res = DoStatementReport(clientid, fromdate, todate, filename, True, RemitCheck.Checked, ZeroCheck.Checked, (AgeCombo.Text = "By allocation"))

            If how = "Email" Then
                '0=no statement needed because zero balance or nothing
                '1=reconciled ok
                '-1=not reconciled/error
                Select Case res
                    Case 1
                        'do we need to send a template email

                        body = ""
                        usetemplate = False
                        ' A non-empty client template body is sent with usetemplate True.
                        ' Otherwise a fixed plain body is used.
                        body = GetEmailTemplate("Statement", clientid)
                        If body <> "" Then
                            usetemplate = True
                        End If

                        If body = "" Then
                            body = "Statement attached." & vbNewLine & vbNewLine _
                                   & "This email and attachment were automatically generated by Automation."
                            usetemplate = False
                        End If

                        ' An empty return means the send succeeded. Any other text is an error
                        ' message, collected in emailerrors for the summary.
                        sendresult = MySendEmail(clientname, clientemail, "Statement from " & Sitename, body, filename, ccemail, True, usetemplate, "", "", ss)

                        If sendresult = "" Then
                            'email sent ok
                            StatementTick(i, 1)
                            ok += 1
                            'log the email
                            CreateGeneralNote(clientid, "Statement emailed to client", filename, True, "Email", "", JoinEmails(clientemail, ccemail))
                        Else
                            'email send failure
                            If emailerrors <> "" Then emailerrors = emailerrors & vbNewLine
                            emailerrors = emailerrors & sendresult
                            StatementTick(i, 0)
                            notok += 1
                        End If
                    ' A zero-balance result is ticked too, so the row is removed after the run,
                    ' but it counts as nothing rather than ok.
                    Case 0
                        'needs no email
                        StatementTick(i, 1)
                        [nothing] += 1
                    Case -1
                        StatementTick(i, 0)
                        notok += 1
                End Select
            End If

            If how = "Print" Then 'this is a print operation
                Select Case res
                    Case 1
                        StatementTick(i, 1)
                        ok += 1
                    Case 0
                        StatementTick(i, 1)
                        [nothing] += 1
                    Case -1
                        StatementTick(i, 0)
                        notok += 1
                End Select
            End If
        Next

        Finally
            ' Runs even if the loop throws, so the wait cursor and status form are always cleared.
            ' The exception then reaches ProcessStatements.
            WaitOff()
            NoStatus(ss)
        End Try

        If how = "Email" Then
            ' For example, take 5 rows where 3 send, 1 has zero balance and 1 has no email. The
            ' user sees 3 emailed, 1 not needed and 1 unable, the worker returns False, and the
            ' form stays open with the single crossed row.
            message = ok & " statements successfully emailed."
            If [nothing] <> 0 Then message = message & vbNewLine & vbNewLine & [nothing] & " statements did not need to be emailed (zero balance)."
            If notok <> 0 Then message = message & vbNewLine & vbNewLine & notok & " statements unable to be emailed."

            If emailerrors <> "" Then
                message = message & vbNewLine & vbNewLine & emailerrors
            End If

            MyMsgBox(message, "Automation", False, "")
        End If

        If how = "Print" Then
            message = ok & " statements successfully printed."
            ' notok is an Integer used as a condition, so any non-zero count is True.
            If notok Then
                message = message & vbNewLine & vbNewLine & notok & " statements unable to be printed."
            End If
            If [nothing] <> 0 Then message = message & vbNewLine & vbNewLine & [nothing] & " statements did not need to be printed (zero balance)."
            MyMsgBox(message, "Automation", False, "")
        End If

        'remove successful entries from grid
        For i = PickGrid.Rows.Count - 1 To 0 Step -1
            ' The loop walks backwards so RemoveAt does not shift rows still to be checked. Only
            ' rows carrying the " " success marker are removed; crossed rows keep "" and stay for
            ' a retry.
            If PickGrid.CellValues(i, COL_TICK) = " " Then
                PickGrid.Rows.RemoveAt(i)
            End If
        Next

        If notok = 0 Then
            Return True 'everything ok
        End If

        Return False
    End Function


    Private Sub StatementTick(ByVal R As Integer, ByVal TickCross As Boolean)
        'tick or cross the listing for this row
        If TickCross Then
            ' A tick is image 0 with the " " marker, and a cross is image 1 with "". The removal
            ' loop tests the marker value, not the image.
            PickGrid.Cells(R, COL_TICK).ImageIndex = 0
            PickGrid.Cells(R, COL_TICK).Value = " "
        Else
            PickGrid.Cells(R, COL_TICK).ImageIndex = 1
            PickGrid.Cells(R, COL_TICK).Value = ""
        End If
    End Sub

    Private Sub PreviewBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewBut.Click
        If CheckDoing() Then Exit Sub

        If PickGrid.CurRow Is Nothing Then
            MyMsgBox("Please select a statement to preview.", "Automation", False, "")
            Exit Sub
        End If

        ' en blocks re-entry if the preview button is clicked again while a preview is still
        ' running. The Finally always clears it.
        If en Then Exit Sub
        en = True
        Try
            PreviewStatement()
        Finally
            en = False
        End Try
    End Sub

    Private en As Boolean
    Private Sub PreviewStatement()
        Dim clientid As Integer
        Dim fromdate As Integer
        Dim todate As Integer

        clientid = GetInteger(PickGrid.CellValues(PickGrid.CurRow.Index, 0))

        ' Stops when the selected row's column 0 does not hold a usable client ID.
        If Not ValidID(clientid) Then Exit Sub

        fromdate = GetMyDateFromString(StartDate.Text)
        todate = GetMyDateFromString(EndDate.Text)

        If fromdate = 0 Then
            MyMsgBox("Invalid start date.", "Automation", False, "")
            Exit Sub
        End If

        If todate = 0 Then
            MyMsgBox("Invalid end date.", "Automation", False, "")
            Exit Sub
        End If

        ' Uses the same options as a run but passes an empty filename and False, and ignores the
        ' result, so no row is ticked or counted.
        DoStatementReport(clientid, fromdate, todate, "", False, RemitCheck.Checked, ZeroCheck.Checked, AgeCombo.Text = "By allocation")
    End Sub


End Class
