' Lists SMS replies in a grid, one row per message, whose first two columns hold a record kind and
' an ID used for navigation. Callers fill it through AddGridItem, which sets up the columns on its
' first call. Double-clicking a row opens the task note, client details or vehicle details for
' that ID.
Imports Automation.FormUtilModule
Imports TenTec.Windows.iGridLib
Imports Syncfusion.Windows.Forms.Tools


Public Class SMSRepliesForm

    Private Sub SMSRepliesForm_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click

        Me.Close()

    End Sub

    Public Sub SetupSMSGrid()

        SetupGridFromArray(SMSGrid, {"_What", "_ID", "Type", "Client/Driver", "Mobile", "Message"})

    End Sub

    Public Sub AddGridItem(What As String, ID As Integer, TheType As String, Who As String, Number As String, Msg As String)

        ' A Static local in an instance method lives as long as this form instance, so columns are
        ' created once per form before its first row.
        Static GridSetup As Boolean = False

        If Not GridSetup Then

            SetupSMSGrid()
            GridSetup = True

        End If

        Dim Row As iGRow

        Row = SMSGrid.Rows.Add()

        ' Cell indexes follow the column order given in SetupSMSGrid, so both must change
        ' together.
        Row.Cells(0).Value = What
        Row.Cells(1).Value = ID
        Row.Cells(2).Value = TheType
        Row.Cells(3).Value = Who
        Row.Cells(4).Value = Number
        Row.Cells(5).Value = Msg

    End Sub

    Private Sub SMSGrid_Click(sender As Object, e As EventArgs) Handles SMSGrid.Click


    End Sub

    Private Sub SMSGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles SMSGrid.CellDoubleClick

        Dim What As String
        Dim ID As Integer

        What = CStr(SMSGrid.CellValues(SMSGrid.CurRow.Index, 0))
        ID = GetInteger(SMSGrid.CellValues(SMSGrid.CurRow.Index, 1))

        ' Rows whose ID fails ValidID are ignored.
        If Not ValidID(ID) Then Exit Sub

        ' Any other kind value opens nothing.
        Select Case What
            Case "Task"

                DoNote(ID, 0, 0, "")

            Case "Client"

                DoClientDetails(ID, 0)

            Case "Vehicle"

                DoVehicleDetails(ID, 0, 0)

        End Select

    End Sub

End Class
