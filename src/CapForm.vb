' Reconciles a supplier statement file against the bills and credits held in the database, then
' helps pay the matched bills. ProcessCapricorn_ loads the Suppliers table, reads the file into
' memory and parses each seven-field line. It then fills CapGrid with one row per statement line
' and TotalGrid with one total per statement supplier number. CapGrid's fixed column indexes are
' shared by DoEdit, DoCapPayment and the print report, and the match column holds " " for a
' matched row and "" for an unmatched one. The load handler must set up the grids and image list
' before any processing fills them.
Imports Automation.Glob
Public Class CapForm

    ''' <summary>
    ''' One parsed statement line, with SuppNo and Ref stored after their leading zeros are stripped
    ''' and TDate held as the integer date returned by GetMyDateFromString.
    ''' </summary>
    Class CapDataType
        Public MemNo As String
        Public TDate As Integer
        Public TType As String
        Public SuppNo As String
        Public SuppCode As String
        Public Ref As String
        Public Amt As Decimal
    End Class

    ''' <summary>
    ''' Running statement total per stripped supplier number; SupplierID and Supplier are filled in
    ''' only when TotalGrid is built.
    ''' </summary>
    Public Class CapSumType
        Public SuppNo As String
        Public SuppCode As String
        Public SupplierID As Integer
        Public Supplier As String
        Public Amt As Decimal
    End Class

    ''' <summary>
    ''' One Suppliers row; Found and Amt start cleared and are updated when a statement line matches
    ''' its CapNo.
    ''' </summary>
    Class SuppInfoType
        Public SupplierID As Integer
        Public SubOfID As Integer
        Public Supplier As String
        Public CapNo As String
        Public Code As String
        Public Found As Boolean
        Public Amt As Decimal
    End Class

#Region "Setup"
    ''' <summary>
    ''' CapID keeps CapSupplierID as text, and DoCapPayment parses it back to open the payment
    ''' window for that supplier.
    ''' </summary>
    Private Sub CapForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call BigForm(Me)
        ' The payment of the matched bills is made to the Capricorn supplier (DoCapPayment).
        CapID.Text = CapSupplierID.ToString
        Call SetupCapGrid()
        Call CreateImageList()
    End Sub

    ''' <summary>
    ''' The tick is image index 0 and the cross is index 1; the matching step sets these indexes, so
    ''' the adding order must not change.
    ''' </summary>
    Private Sub CreateImageList()
        Dim list As New ImageList
        Call list.Images.Add(My.Resources.ImageResource.tickpic)
        Call list.Images.Add(My.Resources.ImageResource.crosspic)
        CapGrid.ImageList = list
    End Sub


    ''' <summary>
    ''' Column 0 holds the POID and column 1 the POType, both written by the matching step.
    ''' </summary>
    Private Sub DoEdit()

        If CapGrid.CurRow Is Nothing Then Exit Sub

        ' find the original
        Dim POID As Integer = GetInteger(CapGrid.CellValues(CapGrid.CurRow.Index, 0))
        Dim Code As String = CapGrid.CellValues(CapGrid.CurRow.Index, 1)
        If ValidID(POID) = True Then
            ' A type of "B" opens the bill editor; any other type, in practice "C", opens the
            ' credit editor.
            If Code = "B" Then
                Call DoBill(POID, 0, 0, 0, False)
            Else
                Call DoCredit(POID, 0, 0, 0, 0, False)
            End If
        Else
            ' Unmatched rows keep the POID of -1 written when the grid was loaded.
            Call MyMsgBox("This statement item was not matched with any bill or credit.", "Automation", False, "")
        End If
    End Sub

    Private Sub SetupCapGrid()

        ' This order fixes every index used elsewhere: 0 POID, 1 type, 2 SupplierID, 3 match flag,
        ' 4 date, 5 reference, 6 and 7 supplier, 8 total, 9 paid, 10 balance, 11 notes.
        Call SetupGridFromArray(CapGrid, _
         {"_POID", "_What", "_SupplierID", _
         "Match", "Date", "Inv/Ref#", "Supplier#", "Supplier.", _
         "Total (Inc.)", "Paid", "Balance", "Notes"})

        With CapGrid
            ' DoCapPayment reads the footer sum of column 10 to decide whether anything is still
            ' owed.
            .Footer.Cells(0, 8).AggregateFunction = TenTec.Windows.iGridLib.iGAggregateFunction.Sum
            .Footer.Cells(0, 9).AggregateFunction = TenTec.Windows.iGridLib.iGAggregateFunction.Sum
            .Footer.Cells(0, 10).AggregateFunction = TenTec.Windows.iGridLib.iGAggregateFunction.Sum
        End With

        Call GridColumnMyDate(CapGrid, 4)
        Call GridColumnCurrency(CapGrid, 8)
        Call GridColumnCurrency(CapGrid, 9)
        Call GridColumnCurrency(CapGrid, 10)

        ' TotalGrid gets one row per distinct statement supplier number, and its footer adds up
        ' those totals.
        Call SetupGridFromArray(TotalGrid, {"_SupplierID", "Supplier", "Total"})
        Call GridColumnCurrency(TotalGrid, 2)
        TotalGrid.Footer.Cells(0, 2).AggregateFunction = TenTec.Windows.iGridLib.iGAggregateFunction.Sum
    End Sub

    Private Sub PaymentBut_Click(sender As Object, e As EventArgs) Handles PaymentBut.Click
        Call DoCapPayment()
    End Sub

    ''' <summary>
    ''' Only rows that matched a bill or credit are collected, and only their POIDs are ticked in
    ''' the payment window.
    ''' </summary>
    Private Sub DoCapPayment()
        ' bring up a payment window and match everything

        ' look for anything not paid
        Dim POIDList As New List(Of Integer)
        For pnt As Integer = 0 To CapGrid.Rows.Count - 1

            ' The matching step writes a single space into this column for matched rows and an
            ' empty string for unmatched ones.
            If CapGrid.CellValues(pnt, 3) = " " Then
                Dim POID As Integer = CapGrid.CellValues(pnt, 0)
                POIDList.Add(POID)
            End If
        Next

        If POIDList.Count = 0 Then
            Call MyMsgBox("There are no matched bills to pay.", "Automation", False, "")
            Exit Sub
        End If

        If CapGrid.Footer.Cells(0, 10).Value = 0 Then
            Call MyMsgBox("All the matching bills have been paid.", "Automation", False, "")
            Exit Sub
        End If

        ' ok, there's something unpaid, let's fire it up
        Call WaitOn()
        ' The payment window is opened for the supplier ID held in CapID, and the returned ID is
        ' resolved to the form it belongs to.
        Dim F As Form = GetFormRefFromID(DoBillPayment(0, GetInteger(CapID.Text), 0))

        ' set up everything and pick everything to pay
        If TypeOf (F) Is BillPaymentForm Then
            With DirectCast(F, BillPaymentForm)
                ' Showing all dates makes every outstanding allocation row present before the rows
                ' are compared with the POID list.
                .DateCombo.Text = "All dates"

                .AllocGrid.BeginUpdate()
                ' Each allocation row is compared with every collected POID, and Exit For stops at
                ' the first hit so that a row is paid only once.
                For i As Integer = 0 To .AllocGrid.Rows.Count - 1
                    For Each POID In POIDList
                        If GetInteger(.AllocGrid.CellValues(i, 0)) = POID Then
                            ' Select this bill
                            Call .PayBill(i, True)
                            ' The allocation statistics are refreshed after each bill is selected,
                            ' so the running totals in the payment form stay current.
                            Call .UpdateAllocStats()
                            Exit For
                        End If
                    Next
                Next
                .AllocGrid.EndUpdate()


            End With
        End If
        Call WaitOff()

    End Sub

    Private Sub PrintBut_Click(sender As Object, e As EventArgs) Handles PrintBut.Click
        ' print a list of purchases and credits
        If CapGrid.Rows.Count = 0 Then
            Exit Sub
        End If
        ' The report is built from CapGrid's rows exactly as they are currently shown.
        Call DoCapricornReport(CapGrid)
    End Sub

    Private Sub RedoBut_Click(sender As Object, e As EventArgs) Handles RedoBut.Click
        ' CapFile is only set after a successful parse and site check, so this reprocesses the
        ' last accepted file.
        Call ProcessCapricorn(CapFile.Text)
    End Sub
#End Region

#Region "Processing"
    ''' <summary>
    ''' When InitOp refuses to start the operation, this returns False; otherwise the wait cursor
    ''' and EndOp bracket the real work.
    ''' </summary>
    Public Function ProcessCapricorn(Optional ThisFp As String = "") As Boolean

        If InitOp("Capricorn reconciliation", False, False, False) = False Then Return False

        Call WaitOn()
        Dim ret As Boolean = ProcessCapricorn_(ThisFp)
        Call WaitOff()
        Call EndOp(False)

        Return ret

    End Function

    Private Function ProcessCapricorn_(TheFile As String) As Boolean
        ' just get a couple bits of information from supplier file
        Dim SuppInfo As New List(Of SuppInfoType)
        Dim CapData As New List(Of CapDataType)
        Dim CapSum As New List(Of CapSumType)

        Dim Stats As String = ""
        Dim Site As String = ""
        Dim TotalPurchase As Decimal = 0
        Dim TotalPaid As Decimal = 0
        Dim TotalBalance As Decimal = 0

        Dim DT As DataTable = Nothing

        Call OpStatusUpdate("Getting supplier data...", False)
        ' The suppliers are sorted by SubOfID, and because the matching loop takes the first CapNo
        ' that fits, this order decides which of any duplicates wins. If the query fails, SuppInfo
        ' stays empty and every line reports that no supplier was found.
        If MySQLQuickQuery("Select * from Suppliers ORDER BY SubOfID", DT, False) = True Then

            For i = 0 To DT.Rows.Count - 1
                Dim DR As DataRow = DT.Rows(i)
                Dim SI As New SuppInfoType

                SI.SupplierID = DR("SupplierID")
                SI.Supplier = DR("Supplier")
                SI.Code = DR("Code")
                SI.SubOfID = DR("SubOfID")
                SI.CapNo = DR("CapNo")
                SI.Found = False
                SI.Amt = 0

                SuppInfo.Add(SI)
            Next
        End If

        ' read in file
        Call OpStatusUpdate("Reading file...", False)

        Dim CSVData As New List(Of String)

        Dim FileLength As Long = 0
        Dim Progress As Long = 0

        ' The whole file is held in memory. Progress is counted in characters against the file's
        ' byte length, so it is approximate; after a read error the lines read so far are still
        ' processed.
        Try
            FileLength = New IO.FileInfo(TheFile).Length
            Using SR As New IO.StreamReader(TheFile)
                Do Until (SR.EndOfStream)
                    Dim s As String = SR.ReadLine
                    CSVData.Add(s)
                    Progress += s.Length
                    Call OpStatusProgressUpdate(Progress, FileLength, "records")
                Loop
            End Using
        Catch ex As Exception
            Call HandleException(ex, "while reading file: " & TheFile, "", "ProcessCapricorn_")
        End Try

        Call OpStatusUpdate("Processing...", False)

        Dim RecNum As Integer = 0
        Dim ErrorRecNum As Integer = 0
        Dim pnt As Integer = 0
        Dim GotRec2 As Boolean = False

        For Each Rec In CSVData
            ' Blank lines skip straight to NextRec, so they still advance the progress count but
            ' are never counted as invalid.
            If Rec = "" Then GoTo NextRec

            ' This is a plain comma split with the quotes trimmed afterwards, so a quoted field
            ' that contains a comma produces extra fields and the line is counted as invalid.
            Dim Stuff() As String = Rec.Split(",")
            For i = 0 To Stuff.Length - 1
                Stuff(i) = Stuff(i).Trim.Trim(""""c)
            Next

            ' Only lines with exactly seven fields are used; any other line, such as a short title
            ' line, adds to ErrorRecNum.
            If Stuff.Length <> 7 Then
                ErrorRecNum += 1
                GoTo NextRec
            Else
                'Afacts Payables Supplier Statement,,
                '"608",19/06/2019,"SUP","0000608","BLU008","224602",73.75
                '"682",19/06/2019,"SUP","0000678","MED008","INV000000000002378",1969.6
                '"77589",19/06/2019,"SUP","0000678","SHE001","26003772",1519.53
                '"77595",19/06/2019,"SUP","0000678","SHE001","26003869",1517.82
                '"77417",20/06/2019,"SUP","0000417","DUS001","0023185",1516.34
                '"42651",21/06/2019,"CHQ","0042651","PAY003","2019061",-31.51
                '"42652",21/06/2019,"CHQ","0042652","PAY003","2019062",-36
                '"42653",21/06/2019,"CHQ","0042653","PAY003","2019063",-73.05
                '"42654",21/06/2019,"CHQ","0042654","PAY003","2019064",-57
                '"42655",21/06/2019,"CHQ","0042655","PAY003","2019065",-21
                '"42656",21/06/2019,"CHQ","0042656","PAY003","2019066",-104.54
                '"42657",21/06/2019,"CHQ","0042657","PAY003","2019067",-70
                '"38234",24/06/2019,"SUP","0000678","WEB001","INV000000000291ZD",1633.86
                '"28212",24/06/2019,"SUP","0000678","WEB001","INV000000000291ZD",65.88
                '"38252",24/06/2019,"SUP","0000678","WEB001","INV000000000291ZD",44.05
                '"77934",25/06/2019,"SUP","0000417","DUS001","0023453",339.87

                If GotRec2 = False Then
                    ' The first seven-field line is taken as the header, and only its first field,
                    ' the site, is kept beyond this block.
                    Site = Stuff(0)
                    Dim WeirdThing = Stuff(1)
                    Dim SomeDate = GetMyDateFromString(Stuff(2))
                    GotRec2 = True
                Else
                    ' we have good data
                    pnt = pnt + 1

                    Dim CD As New CapDataType
                    CD.MemNo = Stuff(0)
                    CD.TDate = GetMyDateFromString(Stuff(1))
                    CD.TType = Stuff(2)
                    ' Stripping leading zeros turns "0000608" into "608", so the value can be
                    ' compared with Suppliers.CapNo.
                    CD.SuppNo = Stuff(3).TrimStart("0")
                    CD.SuppCode = Stuff(4)
                    CD.Ref = Stuff(5).TrimStart("0")
                    CD.Amt = GetCurrency(Stuff(6))

                    CapData.Add(CD)

                    ' add to sums
                    Dim found As Boolean = False
                    ' Lines are grouped on the stripped supplier number, with negative payment
                    ' lines reducing the sum, and each group keeps SuppCode from its first line.
                    For Each CS In CapSum
                        If CS.SuppNo = CD.SuppNo Then
                            CS.Amt += CD.Amt
                            found = True
                            Exit For
                        End If
                    Next

                    If found = False Then
                        Dim NewCS As New CapSumType
                        NewCS.SupplierID = 0
                        NewCS.Supplier = ""
                        NewCS.SuppNo = CD.SuppNo
                        NewCS.SuppCode = CD.SuppCode
                        NewCS.Amt = CD.Amt
                        CapSum.Add(NewCS)
                    End If

                End If
            End If


NextRec:
            RecNum += 1

            Call OpStatusProgressUpdate(RecNum, CSVData.Count, "records")
        Next

        ' pnt counts only the data lines after the header, so a file holding a header alone also
        ' ends here.
        If pnt = 0 Then
            Call MyMsgBox("No valid records were found.", "Automation", False, "")
            Return False
        End If

        If ErrorRecNum > 0 Then
            Call MyMsgBox("NOTE - " & ErrorRecNum & " invalid records were found.", "Automation", False, "")
        End If

        ' Site names are compared without regard to case, and the user may still choose to go on
        ' with another site's statement.
        If LCase(Site) <> LCase(SiteID) Then
            If YesNo("WARNING - This statement is for site " & Site & "." & vbCrLf & vbCrLf & "Do you wish to continue?", "Process different site?") = False Then
                Return False
            End If
        End If

        ' remember filename
        CapFile.Text = TheFile

        ' we only wanted data for Capricorn
        Call OpStatusUpdate("Loading items...", False)


        ' Rows are added in the same order as CapData, so RowNum indexes both the grid and the
        ' list.
        With CapGrid
            .BeginUpdate()

            .Rows.Clear()
            For i = 0 To CapData.Count - 1
                .Rows.Add()

                ' These placeholders stay in place for any line that the matching step cannot
                ' match.
                .CellValues(i, 0) = -1          ' POID
                .CellValues(i, 1) = ""          ' PT/RT/PC/RC
                .CellValues(i, 2) = -1          ' SupplierID
                .CellValues(i, 3) = ""          ' match well
                .CellValues(i, 4) = CapData(i).TDate
                .CellValues(i, 5) = CapData(i).Ref
                .CellValues(i, 6) = CapData(i).SuppNo
                .CellValues(i, 7) = CapData(i).SuppCode
                .CellValues(i, 8) = CapData(i).Amt
                .CellValues(i, 9) = 0           ' paid
                .CellValues(i, 10) = 0          ' balance
                .CellValues(i, 11) = ""         ' description
            Next

            Call OpStatusUpdate("Matching items...", False)

            ' ok, is it a bill?
            For RowNum As Integer = 0 To .Rows.Count - 1

                Stats = ""

                Dim SuppName As String = ""
                Dim SupplierID As Integer = 0
                Dim SubOfID As Integer = 0

                For Each SI As SuppInfoType In SuppInfo
                    ' The statement number is the Like pattern, so characters such as *, ? or # in
                    ' it act as wildcards. A CapNo stored with leading zeros will not match the
                    ' stripped number.
                    If LCase(SI.CapNo) Like LCase(CapData(RowNum).SuppNo) Then

                        SuppName = SI.Supplier
                        SupplierID = SI.SupplierID
                        SubOfID = SI.SubOfID

                        .CellValues(RowNum, 2) = SupplierID
                        .CellValues(RowNum, 7) = SuppName
                        SI.Amt += CapData(RowNum).Amt
                        SI.Found = True

                        GoTo Foundone
                    End If
                Next
Foundone:

                Dim FoundBill As Integer = 0

                ' Each line ends in one of three states: no supplier, a supplier outside the
                ' account, or a bill lookup.
                If ValidID(SupplierID) = False Then
                    Stats = "Could not find matching supplier."
                Else
                    ' A supplier is accepted when it is CapSupplierID itself or a direct
                    ' sub-account whose SubOfID equals it.
                    If SupplierID <> CapSupplierID And _
                    SubOfID <> CapSupplierID Then
                        Stats = "Supplier '" & SuppName & "' is not a sub-account of Capricorn."
                    Else
                        If MySQLQuickQuery("Select * from POs" _
                                & " WHERE POType <> 'P'" _
                                & " AND PORef like " & CreateMySQLQueryString(CapData(RowNum).Ref) _
                                & " AND SupplierID = " & SupplierID _
                                , DT, False) = True Then

                            Dim DRBest As DataRow = Nothing
                            ' The last row whose total fits is kept: a bill total equal to the
                            ' statement amount, or a credit total equal to its negative. For
                            ' example, a statement line of -36 fits a credit with POTotalInc 36,
                            ' and when nothing fits, the first row is used.
                            For i = 0 To DT.Rows.Count - 1


                                Dim DR As DataRow = DT.Rows(i)
                                FoundBill += 1

                                If (DR("POTotalInc") = CapData(RowNum).Amt And DR("POType") = "B") Or _
                                   (DR("POTotalInc") = -CapData(RowNum).Amt And DR("POType") = "C") Then
                                    DRBest = DR
                                End If
                            Next

                            If DRBest Is Nothing Then
                                DRBest = DT.Rows(0)
                            End If

                            .CellValues(RowNum, 0) = DRBest("POID")
                            .CellValues(RowNum, 1) = DRBest("POType")

                            If DRBest("POType") = "B" Then
                                If DRBest("POTotalInc") <> CapData(RowNum).Amt Then
                                    Stats = "Bill amount does not match with statement amount of " & FormatCurrency(CapData(RowNum).Amt) & ".  "
                                End If

                                .CellValues(RowNum, 9) = DRBest("Paid")
                                ' Balance is the total less the amount paid; a total of 100 with
                                ' 40 paid shows 60.
                                .CellValues(RowNum, 10) = DRBest("POTotalInc") - DRBest("Paid")
                                ' The date check passes if the statement date equals either the
                                ' bill date or its due date.
                                If (DRBest("PODate") <> CapData(RowNum).TDate) And (DRBest("DueDate") <> CapData(RowNum).TDate) Then
                                    Stats = Stats & "Statement date does not match with bill date or bill due date. "
                                End If

                                TotalPurchase += DRBest("POTotalInc")
                                TotalPaid += DRBest("Paid")
                                TotalBalance += DRBest("POTotalInc") - DRBest("Paid")

                            Else
                                ' credit note - everything swapped
                                If -DRBest("POTotalInc") <> CapData(RowNum).Amt Then
                                    Stats = "Credit amount does not match with statement amount of " & FormatCurrency(CapData(RowNum).Amt) & ".  "
                                End If

                                .CellValues(RowNum, 9) = -DRBest("Paid")
                                .CellValues(RowNum, 10) = -(DRBest("POTotalInc") - DRBest("Paid"))

                                If DRBest("PODate") <> CapData(RowNum).TDate Then
                                    Stats = Stats & "Statement date does not match with credit date. "
                                End If

                                TotalPurchase -= DRBest("POTotalInc")
                                TotalPaid -= DRBest("Paid")
                                TotalBalance -= (DRBest("POTotalInc") - DRBest("Paid"))

                            End If
                        Else
                            Stats = "Could not find matching bill."
                        End If
                    End If
                End If

                ' if we found a bill or a credit, set the matching field
                If FoundBill > 0 Then
                    .Cells(RowNum, 3).ImageIndex = 0
                    .Cells(RowNum, 3).Value = " "
                Else
                    .Cells(RowNum, 3).ImageIndex = 1
                    .Cells(RowNum, 3).Value = ""

                End If

                .CellValues(RowNum, 11) = Stats

                ' Only matched rows that have a discrepancy are coloured red; unmatched rows show
                ' their message in the default colour.
                If (FoundBill > 0) And (Stats <> "") Then
                    .Cells(RowNum, 11).Style.ForeColor = Color.Red
                End If

                Call OpStatusProgressUpdate(RowNum, .Rows.Count - 1, "records")

            Next
            .EndUpdate()
        End With

        ' totals
        With TotalGrid
            Call OpStatusUpdate("Displaying totals...", False)
            .BeginUpdate()

            .Rows.Clear()

            ' The name is resolved by exact, case-sensitive equality with CapNo rather than Like,
            ' and falls back to the statement's SuppCode with SupplierID left at 0.
            For Each CS In CapSum
                CS.Supplier = CS.SuppCode
                For Each SupplierInfo In SuppInfo
                    If CS.SuppNo = SupplierInfo.CapNo Then
                        CS.SupplierID = SupplierInfo.SupplierID
                        CS.Supplier = SupplierInfo.Supplier
                        Exit For
                    End If
                Next
                .Rows.Add()
                Dim RowNum = .Rows.Count - 1
                .CellValues(RowNum, 0) = CS.SupplierID
                .CellValues(RowNum, 1) = CS.Supplier
                .CellValues(RowNum, 2) = CS.Amt

            Next

            .EndUpdate()
        End With

        ' True is returned once both grids are filled, whatever individual lines failed to match.
        Return True
    End Function

#End Region

End Class
