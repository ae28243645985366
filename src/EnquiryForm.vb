' Builds a grid with one row per entry in RemoteGroups, holding the group in SiteID and leaving
' Site, Status and On hand blank. The OK button closes the form only when GetControlTagString
' returns an empty string; otherwise it sets Tag to "Cancel" and leaves the form open.
Imports TenTec.Windows.iGridLib
Imports Automation.Glob

Public Class EnquiryForm
    Private Sub EnquiryForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If GetControlTagString(Me) = "" Then Me.Close() Else Tag = "Cancel"
    End Sub

    Private Sub SetupEnquiryGrid()
        Dim r As iGRow
        SetupGridFromArray(EnquiryGrid, New String() {"_RowData", "SiteID", "Site", "Status", "On hand"})
        EnquiryGrid.Rows.Clear() ' This clears the grid but preserves the setup
        ' Each row starts with 0 in _RowData and blank text in the other columns.
        For Each s As String In RemoteGroups
            r = EnquiryGrid.Rows.Add()
            r.Cells(0).Value = 0
            r.Cells(1).Value = s
            r.Cells(2).Value = ""
            r.Cells(3).Value = ""
            r.Cells(4).Value = ""
        Next
    End Sub

    Public Overrides Sub PrepMe()
        SetupEnquiryGrid()
    End Sub
End Class
