' Lists clients in a grid and charges each one an account keeping fee by driving the job card and
' job close forms in code, much as a user would. PrepMe builds the columns and fills in the
' default amount, and MyEvent refreshes a client's row when a "Client Update" event arrives.
' ProcessAKF works through every row: it opens a new charge job card, fills it in and saves it,
' then completes it through the close form and marks the row with a tick or a cross. Ticked rows
' are then removed, and the form closes only when no row failed.
Imports System.Threading
Imports TenTec.Windows.iGridLib
Imports Automation.Glob

Public Class AKFForm

    Private Sub AKFForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        CreateImageList()
    End Sub


    ''' <summary>
    ''' Image 0 is the tick and image 1 is the cross, which are the ImageIndex values StatementTick
    ''' sets.
    ''' </summary>
    Private Sub CreateImageList()
        Dim m_imgList As New ImageList
        m_imgList.Images.Add(My.Resources.ImageResource.tickpic)
        m_imgList.Images.Add(My.Resources.ImageResource.crosspic)
        PickGrid.ImageList = m_imgList
    End Sub

    Private Sub OKBut_Click(sender As System.Object, e As System.EventArgs) Handles OKBut.Click
        Me.Close()
    End Sub

    Public Overrides Sub PrepMe()
        ' Column 0 holds the client ID that other methods match on, and column 5 holds the status
        ' image and marker.
        SetupGridFromArray(PickGrid, {"_ClientID", "Client/Company", "Address", "Email", "Balance", ""})
        GridColumnCurrency(PickGrid, 4)
        ' A default of zero or less leaves the box empty.
        If DefaultAKF > 0 Then AKF.Text = FormatCurrency(DefaultAKF) Else AKF.Text = ""
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)

        Select Case what
            Case "Client Update"

                Dim idx As Integer = GetInteger(id)

                ' Every row with a matching ID is updated, and line breaks in the address become
                ' spaces so it fits on one grid line.
                For i As Integer = 0 To PickGrid.Rows.Count - 1
                    If GetInteger(PickGrid.CellValues(i, 0)) = idx Then
                        PickGrid.CellValues(i, 1) = GetClient(idx)
                        Dim Addr As String = RetrieveClientAddress(idx)
                        Addr = Replace(Addr, vbCrLf, " ")
                        PickGrid.CellValues(i, 2) = Addr
                        PickGrid.CellValues(i, 3) = GetClientEmail(idx)
                    End If
                Next
        End Select
    End Sub

    Private Sub ProcessAKF()
        Dim amount As Decimal = GetCurrency(AKF.Text)
        WaitOn()

        Dim Count As Integer
        Dim NoCount As Integer

        Dim ok, islast, ans As Boolean
        Dim C As Integer

        Dim SForm As StatusForm = CreateStatus("Processing...")
        For r As Integer = 0 To PickGrid.Rows.Count - 1
            ok = False
            C = GetInteger(PickGrid.CellValues(r, 0))
            Dim ClientName As String = CStr(PickGrid.CellValues(r, 1))
            ' The returned id is used to find the opened form, and if it is not a JobCardForm the
            ' row counts as failed.
            Dim old As Integer = DoJobCard(0, "NewCharge", C, 0, True)
            Dim F As Form = GetFormRefFromID(old)
            If TypeOf F Is JobCardForm Then
                Dim J As JobCardForm = CType(F, JobCardForm)
                J.Refresh()
                ' This waits in half-second steps until the card is ready, then DoEvents lets
                ' pending UI messages run before fields are set.
                While Not J.FormReady
                    Thread.Sleep(500)
                End While
                Application.DoEvents()
                J.OrderNumber.Text = "Account keeping fee"
                J.SetJobItemText(1, "Account keeping fee")
                J.AKF(GetCurrency(AKF.Text))
                If J.SaveJob("ProcessAKF", False) Then
                    ' This keeps the global JobCloseAuto and JCSMS flags, clears them for the
                    ' automated close, and puts the old values back once the close is done.
                    ans = JobCloseAuto
                    islast = JCSMS
                    JobCloseAuto = False
                    JCSMS = False
                    Dim newid As Integer = J.CloseJob()
                    Dim CF As Form = GetFormRefFromID(newid)
                    If TypeOf CF Is JobCloseForm Then
                        Dim JC As JobCloseForm = CType(CF, JobCloseForm)
                        JC.Refresh()
                        While Not JC.FormReady
                            Thread.Sleep(500)
                        End While
                        Application.DoEvents()
                        JC.AKF()
                        Thread.Sleep(500)
                        Application.DoEvents()
                        ' The row succeeds only when neither the job card nor the close form can
                        ' still be found by id, meaning both have closed.
                        If GetFormRefFromID(old) Is Nothing And GetFormRefFromID(newid) Is Nothing Then ok = True
                    End If
                    JobCloseAuto = ans
                    JCSMS = islast
                End If
            End If
            If ok Then
                StatementTick(r, True)
                Count += 1
            Else
                StatementTick(r, False)
                NoCount += 1
            End If
        Next
        NoStatus(SForm)
        WaitOff()

        ' remove the successful rows from the grid
        For i As Integer = PickGrid.Rows.Count - 1 To 0 Step -1
            ' Successful rows hold a single space in column 5 and failed rows an empty string, so
            ' only ticked rows are removed. Going backwards keeps the remaining indexes valid
            ' after each RemoveAt.
            If PickGrid.CellValues(i, 5) = " " Then
                PickGrid.Rows.RemoveAt(i)
            End If
        Next

        ' If any row failed, the form stays open with those crossed rows still listed.
        If NoCount = 0 Then
            MyMsgBox("All account keeping fees processed successfully.", "Automation", False, "")
            Me.Close()
        End If
    End Sub

    Private Sub StatementTick(r As Integer, TickCross As Boolean)
        If TickCross Then
            PickGrid.Cells(r, 5).ImageIndex = 0
            PickGrid.Cells(r, 5).Value = " "
            Return
        Else
            PickGrid.Cells(r, 5).ImageIndex = 1
            PickGrid.Cells(r, 5).Value = ""
        End If
    End Sub

    Private Sub ProcessButClick()
        ' The amount must be numeric and greater than zero.
        If Not IsNumeric(AKF.Text) Or GetCurrency(AKF.Text) <= 0 Then
            MyMsgBox("Enter a valid amount for the acccount keeping fee.", "Automation", False, "")
            Exit Sub
        End If
        ProcessAKF()
    End Sub

    Private Sub PickGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles PickGrid.CellDoubleClick
        If PickGrid.CurRow Is Nothing Then Exit Sub
        DoClientDetails(GetInteger(PickGrid.CellValues(PickGrid.CurRow.Index, 0)), 0)
    End Sub

    ''' <summary>
    ''' While processing runs, DoEvents can deliver further Process or Remove clicks. This flag
    ''' makes those clicks do nothing until the run ends.
    ''' </summary>
    Private ap As Boolean
    Private Sub ProcessBut_Click(sender As System.Object, e As System.EventArgs) Handles ProcessBut.Click
        If ap Then Exit Sub
        ap = True
        ProcessButClick()
        ap = False
    End Sub

    Private Sub RemoveBut_Click(sender As Object, e As EventArgs) Handles RemoveBut.Click
        If ap Then Exit Sub
        If PickGrid.CurRow Is Nothing Then Exit Sub
        PickGrid.Rows.RemoveAt(PickGrid.CurRow.Index)
    End Sub
End Class
