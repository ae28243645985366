' Lists clients that have a non-empty email in a grid and lets the user tick or untick each
' client's Export flag, one row at a time or all at once. On OK, every row's flag is written back
' to Clients in one batched update. The client ID sits in hidden column 0 and the check box in the
' last column, and every handler reads them by those positions. A "Client Update" event reloads
' the list, and double-clicking a row opens that client's details.
Imports System.Exception
Imports System.Windows.Forms
Imports Automation.DataGridViewAutoFilter
Imports TenTec.Windows.iGridLib

Public Class EmailExportForm
    Inherits MyBaseFormClass

    Private Sub EmailExportForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        BigForm(Me)

        RefreshClientList()
    End Sub

    ''' <summary>
    ''' Every row is written, whether or not it changed. The statements are gathered into SQL and
    ''' sent in one call, and nothing runs when the grid is empty.
    ''' </summary>
    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Dim SQL As String = ""

        For tr = 0 To ClientGrid.Rows.Count - 1
            Dim id As Integer = GetInteger(ClientGrid.CellValues(tr, 0))
            Dim ex As Boolean = GetBoolean(ClientGrid.CellValues(tr, ClientGrid.Cols.Count - 1))

            AddToBatchSQL("UPDATE Clients SET Export = " & ex & " WHERE ClientID = " & id, SQL, False, False)
        Next

        If SQL <> "" Then MySQLExecute(SQL, False, "Client update", False)

        Me.Close()
    End Sub


    Private Sub AllBut_Click(sender As Object, e As EventArgs) Handles AllBut.Click
        Dim onoff As Boolean

        ' The button's Tag holds the toggle state: the first click ticks all rows and stores
        ' "All", and the next click clears them all.
        If GetControlTagString(AllBut) = "All" Then
            AllBut.Tag = ""
            onoff = False
        Else
            AllBut.Tag = "All"
            onoff = True
        End If

        For tr = 0 To ClientGrid.Rows.Count - 1
            SetCheck(ClientGrid, tr, ClientGrid.Cols.Count - 1, onoff)
        Next
    End Sub

    Public Sub RefreshClientList()
        Dim dt As DataTable

        dt = Nothing

        ClientGrid.BeginUpdate()

        MySQLQuickQuery("select ClientID,CONCAT(ClientCompany,IF(FirstName <> '', CONCAT(', ',FirstName), '')), Email, Export FROM Clients WHERE Email <> '' ORDER BY ClientCompany", dt, False)

        ' The column order must match the query's select list, with the ID first and the Export
        ' flag last, because the OK and check handlers read cells by position.
        SetupGridFromArray(ClientGrid, New String() {"_ClientID", "Client/Company", "Email", "^"})
        PopulateGrid(ClientGrid, dt, True, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)

        CleanupDT(dt)

        ClientGrid.EndUpdate()
    End Sub

    Private Sub ClientGrid_Click(sender As Object, e As EventArgs) Handles ClientGrid.Click

    End Sub

    Private Sub ClientGrid_CellClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellClickEventArgs) Handles ClientGrid.CellClick

        Grid_CheckClick(ClientGrid, e.RowIndex, ClientGrid.Cols.Count - 1)

    End Sub

    Private Sub ClientGrid_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles ClientGrid.CellDoubleClick
        DoEdit()
    End Sub

    Private Sub DoEdit()
        If ClientGrid.CurRow Is Nothing Then Exit Sub
        DoClientDetails(GetInteger(ClientGrid.CellValues(ClientGrid.CurRow.Index, 0)), 0)
    End Sub

    Overrides Sub MyEvent(what As String, id As Object)

        Select Case what
            Case "Client Update"
                RefreshClientList()
        End Select

    End Sub

End Class
