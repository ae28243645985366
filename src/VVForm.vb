' Lists the entries of VVData in a three-level tree grid. The user can preview one in the browser,
' or fetch a link for it and pass that link back to the form that opened this one. RefreshVVGrid
' fills the columns that SetupVVGrid creates, so it runs after it. Column 0 keeps each row's index
' into VVData, so both buttons can find the record from the current row. Preview and OK pick the
' part ID by the same rule. OK posts that ID to a web endpoint and sends the returned link and the
' title to the form named by DependencyID.
Imports System.Runtime.CompilerServices
Imports TenTec.Windows.iGridLib

Public Class VVForm
    Private Sub VVForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetupVVGrid()
        RefreshVVGrid()

    End Sub

    Private Sub SetupVVGrid()
        SetupGridFromArray(VVGrid, {"_VV", "Title", "Description"})
    End Sub

    Private Sub RefreshVVGrid()
        ' Rows are cleared before BeginUpdate and every VVData entry is then added again in list
        ' order, so the grid mirrors the list after each refresh.
        VVGrid.Rows.Clear()
        VVGrid.BeginUpdate()
        ' Column 1 carries the tree lines and indentation, and SortByLevels keeps child rows under
        ' their parent when the grid is sorted.
        VVGrid.TreeCol = VVGrid.Cols(1)
        VVGrid.TreeLines.Visible = True
        VVGrid.TreeLines.ShowRootLines = True
        VVGrid.SortByLevels = True
        For I As Integer = 0 To VVData.Count - 1
            Dim NR As iGRow = VVGrid.Rows.Add()
            Dim NRI As Integer = NR.Index
            ' Storing the list index rather than relying on row position lets later lookups still
            ' find the right record after rows are re-sorted.
            VVGrid.CellValues(NRI, 0) = I
            VVGrid.CellValues(NRI, 1) = VVData(I).Title
            VVGrid.CellValues(NRI, 2) = VVData(I).Description
            With VVGrid.Rows(NRI)
                .Height = .Height * 1.25
            End With
            ' The level comes from which of V2 and V3 are zero: both zero gives level 0, only V3
            ' zero gives level 1, and anything else gives level 2. Rows with subs start collapsed.
            If VVData(I).V2 = 0 And VVData(I).V3 = 0 Then
                NR.Level = 0
                If VVData(I).HasSubs Then
                    NR.TreeButton = iGTreeButtonState.VisibleCollapsed
                    NR.Expanded = False
                Else
                    NR.TreeButton = iGTreeButtonState.Hidden
                End If
            ElseIf VVData(I).V3 = 0 Then
                NR.Level = 1
                If VVData(I).HasSubs Then
                    NR.TreeButton = iGTreeButtonState.VisibleCollapsed
                    NR.Expanded = False
                Else
                    NR.TreeButton = iGTreeButtonState.Hidden
                End If
                ' Level 1 and level 2 rows are hidden until their parent is expanded, so the grid
                ' opens showing only top-level rows.
                NR.VisibleParentExpanded = False
            Else
                NR.Level = 2
                NR.TreeButton = iGTreeButtonState.Hidden
                NR.VisibleParentExpanded = False
            End If
        Next I

        VVGrid.EndUpdate()
    End Sub

    Dim mu As Boolean

    Private Sub PreviewBut_Click(sender As Object, e As EventArgs) Handles PreviewBut.Click
        ' The flag makes a second click return at once while the first is still being handled.
        If mu Then Exit Sub
        mu = True
        PreviewButClick()
        mu = False
    End Sub

    Private Sub PreviewButClick()
        If VVGrid.CurRow Is Nothing Then Exit Sub
        ' Column 0 holds the VVData index written by RefreshVVGrid.
        Dim I As Integer = GetInteger(VVGrid.CellValues(VVGrid.CurRow.Index, 0))
        Dim PartID As Integer
        ' The most specific valid ID wins: V3 if valid, otherwise V2, otherwise V1 without a
        ' check. OKButClick repeats this rule, so the two must be changed together.
        If ValidID(VVData(I).V3) Then
            PartID = VVData(I).V3
        ElseIf ValidID(VVData(I).V2) Then
            PartID = VVData(I).V2
        Else
            PartID = VVData(I).V1
        End If

        LaunchURL("https://au.vehiclevisuals.com/api/animation_link/view/interactive_animation.php?api_key=" & Glob.GlobModule.VVKey & "&part_id=" & PartID & "&is_interactive=0")
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Dim mv As Boolean

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If mv Then Exit Sub
        mv = True
        OKButClick()
        mv = False
    End Sub

    Private Sub OKButClick()
        ' If the opening form is gone there is nowhere to send a result, so the form simply
        ' closes.
        If GetFormRefFromID(DependencyID) Is Nothing Then
            Me.Close()
            Exit Sub
        End If

        If VVGrid.CurRow Is Nothing Then
            MyMsgBox("You have not selected an animation.")
            Exit Sub
        End If

        ' The wait state and status form are cleared by NoStatus and WaitOff further down, whether
        ' or not the request succeeds.
        WaitOn()
        Dim StatusForm As StatusForm = CreateStatus("Retrieving animation link...")

        Dim I As Integer = GetInteger(VVGrid.CellValues(VVGrid.CurRow.Index, 0))
        Dim PartID As Integer = 0
        If ValidID(VVData(I).V3) Then
            PartID = VVData(I).V3
        ElseIf ValidID(VVData(I).V2) Then
            PartID = VVData(I).V2
        Else
            PartID = VVData(I).V1
        End If

        Dim Temp As String = VVData(I).Title
        Dim Temp2 As String = ""


        Dim PostFields As New Dictionary(Of String, String)
        Dim URL As String = "https://www.vendorcloud.example/vv/link.php"

        PostFields.Add("APIKey", Glob.GlobModule.VVKey)
        PostFields.Add("Site", "https://au.vehiclevisuals.com")
        PostFields.Add("VVID", CStr(PartID))

        Dim Res As String = MyPostURL(URL, PostFields)

        ' A reply such as "ok:abc" yields "abc", because the first three characters are dropped.
        ' Any other reply is shown as an error and leaves Temp2 empty.
        If Strings.Left(Res, 2) = "ok" Then
            Temp2 = Strings.Right(Res, Len(Res) - 3)
        Else
            MyMsgBox("Failed to obtain animation link: " & Res)
        End If

        NoStatus(StatusForm)
        WaitOff()

        ' Only a successful fetch is sent on, as the link, then "***", then the title. The form
        ' closes either way.
        If Temp2 <> "" Then
            SpecificFormMessage(DependencyID, "VV", Temp2 & "***" & Temp)
        End If

        Me.Close()
    End Sub

End Class
