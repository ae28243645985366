' Loads named report tables from the SQLite report database into in-memory DataTables and writes
' their edits back. InitReport opens the database, optionally empties each table, and fills the
' shared _ReportInfo list with one table name and DataTable per entry. It then calls
' CalcReportBasis. UpdateReportDatabases later saves each entry's DataTable back to its table and
' sets HaveUpdatedDatabases, so InitReport must run first.
Imports System.Data.Common
Imports System.Data.SQLite
Imports Syncfusion.Windows.Forms
Imports System.Reflection
Imports MySql.Data.MySqlClient
Imports TenTec.Windows.iGridLib

Partial Module ReportModule

    Private Sub UpdateReportDatabase(DT As DataTable, Tablename As String)
        Try
            ' Each table gets its own transaction, so a failure rolls back only that table and
            ' later tables are still attempted.
            Using Trans As SQLiteTransaction = _ReportConnection.BeginTransaction()
                Try
                    Dim SQL As String = String.Format("Select * FROM [{0}];", Tablename)
                    Using DA As New SQLiteDataAdapter(SQL, _ReportConnection)
                        ' The builder derives insert, update and delete commands from the SELECT,
                        ' which needs the table's key columns.
                        Dim CB As New SQLiteCommandBuilder(DA)
                        DA.InsertCommand = CB.GetInsertCommand()
                        DA.UpdateCommand = CB.GetUpdateCommand()
                        DA.DeleteCommand = CB.GetDeleteCommand()
                        ' The derived commands are attached to the transaction so the Commit or
                        ' Rollback below covers every row written.
                        DA.InsertCommand.Transaction = Trans
                        DA.UpdateCommand.Transaction = Trans
                        DA.DeleteCommand.Transaction = Trans
                        ' Update sends each added, modified or deleted row as the matching
                        ' command, chosen by its RowState.
                        DA.Update(DT)
                        Trans.Commit()
                    End Using
                Catch ex As Exception
                    Trans.Rollback()
                    UtilModule.HandleException(ex, String.Format("While updating the report database for table {0}", Tablename), "", "UpdateReportDatabase")
                End Try
            End Using
        Catch ex2 As Exception
            UtilModule.HandleException(ex2, String.Format("While creating a transaction on the report database for table {0}", Tablename), "", "UpdateReportDatabase")
        End Try
    End Sub

    Private Sub UpdateReportDatabases()
        For Each RI As ReportInfoType In _ReportInfo
            UpdateReportDatabase(RI.DT, RI.Tablename)
        Next
        ' Errors are handled inside UpdateReportDatabase, so this flag is set even when a table
        ' failed to save.
        HaveUpdatedDatabases = True
    End Sub

    Private Function InitReport(Tables As String(), Optional DontClear As Boolean = False, Optional ShowStatus As Boolean = True, Optional ReportFileSuffix As String = "", Optional CR As String = "") As Boolean
        HaveUpdatedDatabases = False
        ' A Nothing array fails IsArray, so this exits before the database is touched.
        If Not IsArray(Tables) Then
            UtilModule.MyMsgBox("No tables array - cannot initialise report: " & CurrentReportTitle, "Automation", False, "")
            Return False
        End If

        UtilModule.WaitOn()
        If ShowStatus Then
            OpModule.NoStatus(CurrentReportStatus)
            CurrentReportStatus = OpModule.CreateStatus("Preparing report...")
        End If

        If Not OpenReportDB() Then
            UtilModule.MyMsgBox("Reports database could Not be opened.", "Automation", False, "")
            UtilModule.WaitOff()
            OpModule.NoStatus(CurrentReportStatus)
            Return False
        End If

        ClearReportInfo()
        Dim First As Boolean = True
        ' Only the first name sets the report file, e.g. tables Sales and Lines with suffix _Q
        ' give Sales_Q.
        For Each Tablename As String In Tables
            If First Then
                First = False
                CurrentReportFile = Tablename & ReportFileSuffix
            End If
            If Not DontClear Then
                DoReportAction(String.Format("DELETE FROM [{0}];", Tablename))
            End If
            Dim RI As New ReportInfoType()
            RI.Tablename = Tablename
            RI.DT = CreateReportDataTable(Tablename)
            ' Returning here leaves the tables already added in _ReportInfo.
            If RI.DT Is Nothing Then
                UtilModule.MyMsgBox("Unable to get report datatable for " & Tablename, "Automation", False, "")
                UtilModule.WaitOff()
                OpModule.NoStatus(CurrentReportStatus)
                Return False
            End If
            _ReportInfo.Add(RI)
        Next

        CalcReportBasis()
        Return True
    End Function

End Module
