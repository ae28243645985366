' Lists the internal messages addressed to this automation client in a grid and lets the user open
' or remove them, with checkboxes that filter by read state and by source. PrepMe builds the grid
' columns once and then reloads the rows, and the refresh button, each filter checkbox and the
' "Refresh requests" event all go through it. Double-clicking a row routes MyAutoConnect messages
' to their message details, and routes other messages by subject to an order, remove buy-in or
' close job handler. A remove buy-in request stores what it expects in the Expecting fields, and
' SpecialActivate uses them later to delete the message once the item is gone. A "Job Close
' Update" event deletes the matching Close Job message.
Option Explicit On

Imports TenTec.Windows

Public Class OnlineRequestForm

    ''' <summary>
    ''' Only RequestRemoveBuyin sets these, and SpecialActivate reads them once: it clears Expecting
    ''' before checking, so each stored request is checked at most one time.
    ''' </summary>
    Dim Expecting As Boolean = False
    Dim ExpectingAction As String = ""
    Dim ExpectingJobID As Integer = 0
    Dim ExpectingServiceID As Integer = 0
    Dim ExpectingPartID As Integer = 0
    Dim ExpectingIMID As Integer = 0

    'Columns
    Const Col_IMID As Integer = 0
    ''' <summary>
    ''' These are column indexes, so they must match the order of the headers passed in
    ''' SetupRequestGrid, where index 0 is "_IMID" and index 5 is "_ReplyToID".
    ''' </summary>
    Const Col_New As Integer = 1
    Const Col_Request As Integer = 2     'Subject
    Const Col_From As Integer = 3       'Username
    Const Col_MyAC As Integer = 4        'MyAutoConnect
    ''' <summary>
    ''' For MyAutoConnect rows this holds the myac_comms commid. It is used for the client lookup in
    ''' RefreshRequestGrid and is passed to DoMyACMessageDetails.
    ''' </summary>
    Const Col_ReplyToID As Integer = 5     'For calling if req is rsa attempt

    Private Sub OnlineRequestForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CreateImageList()
    End Sub

    ''' <summary>
    ''' ShowNew and ShowMyAC pick images by position, so the order of adding sets the indexes: 0
    ''' info, 1 read, 2 myac, 3 jobcard.
    ''' </summary>
    Private Sub CreateImageList()
        Dim ImgList As New ImageList
        ImgList.Images.Add(My.Resources.ImageResource.info_small)
        ImgList.Images.Add(My.Resources.ImageResource.read_small)
        ImgList.Images.Add(My.Resources.ImageResource.myac_small)
        ImgList.Images.Add(My.Resources.ImageResource.jobcard_small)
        RequestGrid.ImageList = ImgList
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Me.Close()
    End Sub

    Private Sub RemoveBut_Click(sender As Object, e As EventArgs) Handles RemoveBut.Click
        DoRemove()
    End Sub

    ''' <summary>
    ''' Works on the current row only and asks for confirmation before deleting. The subject text is
    ''' shown in the prompt.
    ''' </summary>
    Private Sub DoRemove()
        Dim IMID As Integer
        Dim Request As String

        If RequestGrid.CurRow IsNot Nothing Then
            IMID = GetInteger(RequestGrid.CellValues(RequestGrid.CurRow.Index, Col_IMID))
            Request = CStr(RequestGrid.CellValues(RequestGrid.CurRow.Index, Col_Request))
            If ValidID(IMID) Then
                If YesNo("Are you sure you want to remove this " & Request & " request?", "Remove request?") Then OnlineModule.DeleteInternalMessage(IMID)
            End If
        End If
    End Sub

    Public Overrides Sub PrepMe()
        ' Static keeps the flag between calls on this form, so a PrepMe call made while a refresh
        ' is still running is dropped, not queued.
        Static Busy As Boolean

        If Not Busy Then
            Busy = True
            SetupRequestGrid()      'If it's already set it just exits
            RefreshRequestGrid()
            Busy = False
        End If
    End Sub

    ''' <summary>
    ''' Called after a buy-in removal request has been shown. If the JobItems row is gone, the
    ''' message is deleted. If the row still exists, the message stays, and no further check happens
    ''' until the request is opened again.
    ''' </summary>
    Public Sub SpecialActivate()
        'If we are expecting to do more info then do it now
        If Expecting Then
            Expecting = False
            If ExpectingAction = "Buy-In" And ValidID(ExpectingJobID) And ValidID(ExpectingServiceID) And ValidID(ExpectingPartID) Then
                If Not MySQLCheckQuery("Select True FROM JobItems WHERE JobID = " & ExpectingJobID & " AND ServiceID = " & ExpectingServiceID & " AND PartID = " & ExpectingPartID, False) Then
                    'If it's not there then it doesn't need to be removed !
                    If ValidID(ExpectingIMID) Then
                        DeleteInternalMessage(ExpectingIMID)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub RefreshRequestGrid()
        Dim Query, ACQuery As String
        Dim IntMsgs As DataTable = Nothing
        Dim ACInfo As DataTable = Nothing
        Dim Nr As DataRow
        Dim I As Integer
        Dim NewRow As iGridLib.iGRow
        Dim ListRow As Integer
        Dim ClientDetails As String

        RequestGrid.BeginUpdate()
        RequestGrid.Rows.Clear()
        ' Selects messages sent to this client, newest first. Email and SMS subjects are left out
        ' unless they come from MyAutoConnect.
        Query = "Select * FROM IntMsgs WHERE `To` = " & CreateMySQLQueryString(GetAutomationClientName()) & " AND ((Subject <> 'Email' AND Subject <> 'SMS') OR `From` = 'MyAutoConnect') ORDER BY IMID DESC"
        If MySQLQuickQuery(Query, IntMsgs, False) Then
            ' Query is reused from here on to collect the UPDATE statements that mark rows as
            ' read.
            Query = ""
            For I = 0 To IntMsgs.Rows.Count - 1
                Nr = IntMsgs.Rows(I)
                'Might not want to show unread msgs
                If Nr("Status") = 0 And Not UnreadCheck.Checked Then Continue For
                If Nr("Status") = 1 And Not ReadCheck.Checked Then Continue For
                ' MyACCheck controls rows from MyAutoConnect, and OLJCCheck controls rows from
                ' every other sender.
                If Nr("From") = "MyAutoConnect" And Not MyACCheck.Checked Then Continue For
                If Nr("From") <> "MyAutoConnect" And Not OLJCCheck.Checked Then Continue For

                NewRow = RequestGrid.Rows.Add
                NewRow.Cells(Col_IMID).Value = Nr("IMID")
                NewRow.Cells(Col_Request).Value = Nr("Subject")
                NewRow.Cells(Col_From).Value = Nr("From")
                NewRow.Cells(Col_ReplyToID).Value = Nr("ReplyToID")
                ' Rows are doubled in height so the two-line client and vehicle text built below
                ' fits.
                NewRow.Height = NewRow.Height * 2
                ListRow = NewRow.Index
                ' The status passed here is the one read before the UPDATE, so rows marked read in
                ' this pass still show as unread until the next refresh.
                ShowNew(RequestGrid, ListRow, CInt(Nr("Status")))
                If Nr("From") = "MyAutoConnect" Then
                    ShowMyAC(RequestGrid, ListRow, True)
                    'Extra for RSA calls
                    If Nr("Subject") = "RSA call made" Then
                        ShowRed(RequestGrid, ListRow)
                    End If
                    ' The LEFT JOINs keep the comm row even when it has no matching client or
                    ' vehicle, which leaves those columns null.
                    ACQuery = "Select ClientCompany,FirstName,Gender,Registration,Make,Model FROM (myac_comms LEFT JOIN Clients ON myac_comms.fromid = clients.personid) LEFT JOIN Vehicles ON myac_comms.vehicleid = vehicles.vehicleid WHERE myac_comms.commid = " & Nr("ReplyToID")
                    If MySQLQuickQuery(ACQuery, ACInfo, False) Then
                        ' Builds the From text: client details, then a line break, then make/model
                        ' and registration. For example, details "C" and registration "R" give
                        ' "C", a new line, then the make and model followed by "R".
                        ClientDetails = Trim(GetClientDetails(ACInfo.Rows(0), False, False, 0, False, False))
                        If ACInfo.Rows(0)("Registration") & "" <> "" Then
                            If ClientDetails <> "" Then
                                ClientDetails &= vbCrLf
                            End If
                            ClientDetails &= Trim(GetMakeModel(ACInfo.Rows(0)) & " " & ACInfo.Rows(0)("Registration"))
                        End If
                        ClientDetails = Trim(ClientDetails)
                        ' If the lookup gives only blank text, the cell keeps the sender's
                        ' username.
                        If ClientDetails <> "" Then RequestGrid.CellValues(ListRow, Col_From) = ClientDetails
                    End If
                Else
                    ShowMyAC(RequestGrid, ListRow, False)
                End If
                ' Only unread rows that are shown and do not come from MyAutoConnect are marked
                ' read. The statements are joined with semicolons.
                If Nr("Status") = 0 And Nr("From") <> "MyAutoConnect" Then Query = Query & "UPDATE IntMsgs SET Status = 1 WHERE IMID = " & Nr("IMID") & "; "
            Next
            ' All the collected updates run as one batch after the loop, not one at a time inside
            ' it.
            If Query <> "" Then MySQLExecute(Query, True, "", False)
        End If
        CleanupDT(IntMsgs)

        RequestGrid.EndUpdate()
    End Sub

    ''' <summary>
    ''' An unread row gets image 0 and the text " "; any other status gets image 1 and an empty
    ''' value.
    ''' </summary>
    Private Sub ShowNew(G As iGridLib.iGrid, R As Integer, Status As Integer)
        If Status = 0 Then
            G.Cells(R, Col_New).ImageIndex = 0
            G.CellValues(R, Col_New) = " "
        Else
            G.Cells(R, Col_New).ImageIndex = 1
            G.CellValues(R, Col_New) = ""
        End If
    End Sub

    ''' <summary>
    ''' The single-space value marks a MyAutoConnect row. ShowRequest reads this cell back to decide
    ''' how to open the row, so the marker must stay " ".
    ''' </summary>
    Private Sub ShowMyAC(G As iGridLib.iGrid, R As Integer, IsMyAC As Boolean)
        If IsMyAC Then
            G.Cells(R, Col_MyAC).ImageIndex = 2
            G.CellValues(R, Col_MyAC) = " "
        Else
            G.Cells(R, Col_MyAC).ImageIndex = 3
            G.CellValues(R, Col_MyAC) = ""
        End If
    End Sub

    Private Sub ShowRed(G As iGridLib.iGrid, R As Integer)
        G.Cells(R, Col_Request).ForeColor = Color.Red
    End Sub

    Public Sub SetupRequestGrid()
        ' Static Done makes column setup run only once per form, even though PrepMe calls this on
        ' every refresh.
        Static Done As Boolean = False

        If Not Done Then
            SetupGridFromArray(RequestGrid, New String() {"_IMID", "Read", "Request", "From", "MyAC", "_ReplyToID"})
            Done = True
        End If
    End Sub

    ''' <summary>
    ''' Reads JobID, ServiceID and PartID from the message items, and any other item names are
    ''' ignored. If any of the three is not a valid ID, nothing is shown and nothing is stored.
    ''' </summary>
    Private Sub RequestRemoveBuyin(IMID As Integer, From As String)
        Dim JobID, ServiceID, PartID As Integer
        Dim IntMsgItems As DataTable = Nothing
        Dim I As Integer
        Dim Nr As DataRow
        Dim ItemName As String
        Dim ItemVal As String
        Dim ServiceString, PartString As String
        Dim JobCardRef As Form
        Dim JobCard As JobCardForm

        If MySQLQuickQuery("Select * FROM IntMsgItems WHERE IMID = " & IMID, IntMsgItems, False) Then
            For I = 0 To IntMsgItems.Rows.Count - 1
                Nr = IntMsgItems.Rows(I)
                ItemName = CStr(Nr("ItemName"))
                ItemVal = CStr(Nr("ItemValue"))
                Select Case ItemName
                    Case "JobID" : JobID = GetInteger(ItemVal)
                    Case "ServiceID" : ServiceID = GetInteger(ItemVal)
                    Case "PartID" : PartID = GetInteger(ItemVal)
                    Case "Message"      'Dont care
                End Select
            Next
        End If
        CleanupDT(IntMsgItems)
        If ValidID(JobID) And ValidID(ServiceID) And ValidID(PartID) Then     'Got a response to our question
            'Check that JCard still open and still has item, if so see that JCard is loaded, find the item and move to it
            ServiceString = "???"
            ' The "???" text stays in place if the Services lookup fails, and the same applies to
            ' the Parts lookup below.
            If MySQLQuickQuery("Select Code,Service FROM Services WHERE ServiceID = " & ServiceID, IntMsgItems, False) Then ServiceString = "[" & IntMsgItems.Rows(0)("Code") & "] " & IntMsgItems.Rows(0)("Service")
            PartString = "???"
            If MySQLQuickQuery("Select Part,PartNumber FROM Parts WHERE PartID = " & PartID, IntMsgItems, False) Then PartString = "[" & IntMsgItems.Rows(0)("PartNumber") & "] " & IntMsgItems.Rows(0)("Part")

            ' Opens or finds the job card. If the form returned is not a JobCardForm, or it shows
            ' a different job, nothing is shown and nothing is stored.
            JobCardRef = GetFormRefFromID(DoJobCard(JobID, "", 0, 0, False))
            If TypeOf JobCardRef Is JobCardForm Then
                JobCard = CType(JobCardRef, JobCardForm)
                If GetInteger(JobCard.JobID.Text) = JobID Then
                    If JobCard.HighlightItem(ServiceID, PartID) Then
                        MyMsgBox("NOTE - You have received a request from " & From & " to remove a Buy-In from this job." & vbCrLf & vbCrLf & "JobID: " & JobID & vbCrLf & "Service: " & ServiceString & vbCrLf & "Buy-In: " & PartString, "Remove Buy-In request", False, "")
                    Else
                        MyMsgBox("You have received a request to remove a Buy-In from this job, however it appears to have been removed already.", "Automation", False, "")
                    End If
                    ' This is set whether or not the item was found, so SpecialActivate will
                    ' delete the message if the item is already gone.
                    Expecting = True
                    ExpectingAction = "Buy-In"
                    ExpectingIMID = IMID
                    ExpectingJobID = JobID
                    ExpectingServiceID = ServiceID
                    ExpectingPartID = PartID
                End If
            End If

        End If

    End Sub

    Private Sub RequestOrder(IMID As Integer, From As String)
        Dim PartDet As DataTable = Nothing
        Dim Nr As DataRow
        Dim p As List(Of PartQtyType)
        Dim NewPQT As PartQtyType
        Dim I As Integer
        Dim ItemName, ItemVal, Bit1, Note As String
        Dim PartID, Qty, Pref, JobID As Integer
        Dim ORF As OrderRequestForm

        ' Only one OrderRequestForm is allowed. If one is already open, it is brought to the front
        ' and this request is not loaded.
        If System.Windows.Forms.Application.OpenForms().OfType(Of OrderRequestForm).Any Then System.Windows.Forms.Application.OpenForms().OfType(Of OrderRequestForm).First.Activate() : Exit Sub

        Note = ""
        Pref = 0
        JobID = 0

        p = New List(Of PartQtyType)
        If MySQLQuickQuery("Select * FROM IntMsgItems WHERE IMID = " & IMID, PartDet, False) Then
            'Extract items
            For I = 0 To PartDet.Rows.Count - 1
                Nr = PartDet.Rows(I)
                ItemName = CStr(Nr("ItemName"))
                ItemVal = CStr(Nr("ItemValue"))
                ' Items are sorted by the first four letters of their name: "Note", "Part"
                ' (PartID_n), "Qty_" (Qty_n), "Pref" and "JobI" (JobID).
                Bit1 = Microsoft.VisualBasic.Left(ItemName, 4)
                Select Case Bit1
                    Case "Note" : Note = ItemVal
                    Case "Part"
                        ' Removes the seven characters of "PartID_" and keeps the rest as the list
                        ' index. For example, "PartID_3" gives 3.
                        PartID = GetInteger(Microsoft.VisualBasic.Right(ItemName, Microsoft.VisualBasic.Len(ItemName) - Microsoft.VisualBasic.Len("PartID_")))
                        If ValidID(PartID) Then
                            ' The list grows with new empty entries until index n exists. For
                            ' example, PartID_3 = 120 with Qty_3 = 2 gives four entries, where
                            ' p(3) has PartID 120 and Qty 2.
                            While PartID >= p.Count
                                NewPQT = New PartQtyType
                                p.Add(NewPQT)
                            End While
                            p(PartID).PartID = GetInteger(ItemVal)
                        End If
                    Case "Qty_"
                        Qty = CInt(GetDouble(Microsoft.VisualBasic.Right(ItemName, Microsoft.VisualBasic.Len(ItemName) - Microsoft.VisualBasic.Len("Qty_"))))
                        If ValidID(Qty) Then
                            While Qty >= p.Count
                                NewPQT = New PartQtyType
                                p.Add(NewPQT)
                            End While
                            p(Qty).Qty = GetDouble(ItemVal)
                        End If
                    Case "Pref" : Pref = GetInteger(ItemVal)
                    Case "JobI" : JobID = GetInteger(ItemVal)
                End Select
            Next
        End If
        CleanupDT(PartDet)
        ORF = New OrderRequestForm
        ORF.Text = "Order request from " & From
        ORF.SetupOrderGrid()
        ORF.Notes.Text = Note
        ORF.PrefSupplierID.Text = CStr(Pref)
        If ValidID(Pref) Then
            ORF.PrefSupplier.Text = GetSupplier(Pref, False)
        Else
            ORF.PrefSupplier.Text = "-"
        End If
        ORF.JobID.Text = CStr(JobID)
        ' An entry whose PartID matches no Parts row is not added to the order grid.
        For Each NewPQT In p
            If MySQLQuickQuery("Select * FROM Parts WHERE PartID = " & NewPQT.PartID, PartDet, False) Then
                ORF.AddGridItem(NewPQT.PartID, CStr(PartDet.Rows(0)("PartNumber")), CStr(PartDet.Rows(0)("Part")), NewPQT.Qty)
            End If
            CleanupDT(PartDet)
        Next
        ORF.IMID = IMID
        MyShowForm(ORF)
    End Sub

    Private Sub RequestCloseJob(IMID As Integer, What As String)
        Dim BePos As Integer
        Dim JobID As Integer

        ' The job ID is the text after the last space. For example, "Close Job 1234" gives 1234,
        ' and a subject with no space does nothing.
        BePos = InStrRev(What, " ")
        If BePos <> 0 Then
            JobID = GetInteger(Microsoft.VisualBasic.Right(What, Microsoft.VisualBasic.Len(What) - BePos))
            If ValidID(JobID) Then
                ' This only opens the job card, and the message is not deleted here. The "Job
                ' Close Update" case in MyEvent removes it later.
                DoJobCard(JobID, "", 0, 0, False)
                'When the job is closed then a 'Job Close Update' msg will be broadcast and we will delete this entry
            End If
        End If
    End Sub

    ''' <summary>
    ''' For "Job Close Update", id is the closed job's ID. Only rows now in the grid are searched,
    ''' so a Close Job message hidden by the filters is not deleted.
    ''' </summary>
    Public Overrides Sub MyEvent(ByVal what As String, ByVal id As Object)
        Select Case what
            Case "Refresh requests"
                PrepMe()
            Case "Job Close Update"
                Dim item As Integer
                Dim jobString As String
                Dim BePos As Integer
                Dim JobID, IMID As Integer
                Dim DoDel As Boolean

                For item = 0 To RequestGrid.Rows.Count - 1
                    IMID = GetInteger(RequestGrid.CellValues(item, Col_IMID))
                    jobString = CStr(RequestGrid.CellValues(item, Col_Request))
                    If Microsoft.VisualBasic.Left(jobString, 9) = "Close Job" Then
                        ' Uses the same rule as RequestCloseJob: the job ID is the text after the
                        ' last space of the subject.
                        BePos = InStrRev(jobString, " ")
                        If BePos <> 0 Then
                            JobID = GetInteger(Microsoft.VisualBasic.Right(jobString, Microsoft.VisualBasic.Len(jobString) - BePos))
                            If ValidID(JobID) Then
                                DoDel = (JobID = GetInteger(id))
                                If DoDel Then
                                    DeleteInternalMessage(IMID)
                                    ' Only the first matching message is deleted.
                                    Exit For
                                End If
                            End If
                        End If
                    End If
                Next
        End Select
    End Sub

    Private Sub RequestGrid_Click(sender As Object, e As EventArgs) Handles RequestGrid.Click

    End Sub

    Private Sub RequestGrid_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles RequestGrid.CellDoubleClick
        ShowRequest()
    End Sub

    Private Sub ShowRequest()
        Dim IMID As Integer
        Dim Request, From, MyAC As String
        Dim ReplyTo As Integer
        Dim IsMyAC As Boolean

        If RequestGrid.CurRow IsNot Nothing Then
            IMID = GetInteger(RequestGrid.CellValues(RequestGrid.CurRow.Index, Col_IMID))
            Request = CStr(RequestGrid.CellValues(RequestGrid.CurRow.Index, Col_Request))
            From = CStr(RequestGrid.CellValues(RequestGrid.CurRow.Index, Col_From))          'Client details string for AC
            MyAC = CStr(RequestGrid.CellValues(RequestGrid.CurRow.Index, Col_MyAC))
            ReplyTo = GetInteger(RequestGrid.CellValues(RequestGrid.CurRow.Index, Col_ReplyToID))
            ' This relies on the " " marker that ShowMyAC writes.
            IsMyAC = (MyAC = " ")

            If ValidID(IMID) Then
                If IsMyAC Then
                    ' MyAutoConnect rows open by the comm ID in ReplyTo, but a valid IMID is still
                    ' required first.
                    DoMyACMessageDetails(ReplyTo, 0, 0, "", 0)
                Else
                    ' Matches on the first nine characters of the subject. "Order" matches only
                    ' when the whole subject is exactly "Order". "Remove Bu" matches any "Remove
                    ' Buy-In" subject, and subjects that match no case do nothing.
                    Select Case Microsoft.VisualBasic.Left(Request, 9)
                        Case "Order"
                            RequestOrder(IMID, From)    'Parts Order request
                        Case "Remove Bu"
                            RequestRemoveBuyin(IMID, From)
                        Case "Close Job"
                            'Dont want to action this with current method as it would involve messing with details in the form, so do close job card
                            RequestCloseJob(IMID, Request)
                    End Select
                End If
            End If
        End If
    End Sub

    Private Sub RefreshBut_Click(sender As Object, e As EventArgs) Handles RefreshBut.Click
        PrepMe()
    End Sub

    ''' <summary>
    ''' Each filter change reloads the grid from the database through PrepMe. While a refresh is
    ''' running, the Busy flag ignores these calls.
    ''' </summary>
    Private Sub UnreadCheck_CheckedChanged(sender As Object, e As EventArgs) Handles UnreadCheck.CheckedChanged
        PrepMe()
    End Sub

    Private Sub ReadCheck_CheckedChanged(sender As Object, e As EventArgs) Handles ReadCheck.CheckedChanged
        PrepMe()
    End Sub

    Private Sub MyACCheck_CheckedChanged(sender As Object, e As EventArgs) Handles MyACCheck.CheckedChanged
        PrepMe()
    End Sub

    Private Sub OLJCCheck_CheckedChanged(sender As Object, e As EventArgs) Handles OLJCCheck.CheckedChanged
        PrepMe()
    End Sub
End Class
