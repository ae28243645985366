' Provides the parts maintenance utilities behind one form: bulk deletion and conversion of
' catalog parts, bulk min/max stock settings, picklist-driven edits, exchange of parts with Access
' files through DAO, and imports of supplier price lists. Buttons that open a picklist first store
' an Action string. MyEvent reads that string when the selection comes back, so one callback can
' serve several operations. Long-running buttons go through FormIsBusy, which toggles FormReady
' and the buttons together so the work cannot be started twice. The Access import and export build
' lists of old-to-new IDs for locations and categories before the parts pass, so parts can be
' re-pointed at the right rows. The supplier imports share one pattern: read the file, find the
' header, cache existing part numbers, then queue INSERT or UPDATE statements and send them to
' MySQL in batches of 100.
Imports DAO
Imports Automation.Glob

Public Class InvUtilForm

    ''' <summary>
    ''' One entry of an old-to-new ID map. OldID is the key the row has in the source database and
    ''' NewID is the key the same row has in the target. Lists of these entries are searched in
    ''' order, and the first matching OldID wins.
    ''' </summary>
    Public Class OTNType
        Public OldID As Integer
        Public NewID As Integer
    End Class

    Public Class PartDetailsType
        Public PartID As Integer
        Public PartNumber As String
    End Class

    ''' <summary>
    ''' Set by each picklist-opening button just before DoPicklist, and read in MyEvent when the
    ''' selection returns. Nothing in this form clears it, so a later callback sees whichever value
    ''' was set last.
    ''' </summary>
    Dim Action As String
    ''' <summary>
    ''' Holds the last name passed to SetFileChoice. ClearFileChoice sets it to empty before the
    ''' download list is shown.
    ''' </summary>
    Dim ChosenFile As String
    ''' <summary>
    ''' Holds the category picked in the first step of Assign Category. MyEvent uses it when the
    ''' parts list answers, and only if ValidID accepts it.
    ''' </summary>
    Dim ChosenCatID As Integer
    Dim ChosenCatString As String
    ''' <summary>
    ''' Holds the location picked in the first step of Assign Location, used the same way as
    ''' ChosenCatID in the later Parts callback.
    ''' </summary>
    Dim ChosenLocID As Integer
    Dim ChosenLocString As String

    Private Sub InvUtilForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Marks the form ready. Every button handler gated on FormReady ignores clicks until this has
    ''' run.
    ''' </summary>
    Public Overrides Sub PrepMe()
        FormReady = True
    End Sub

    ''' <summary>
    ''' Enables or disables buttons and flips FormReady in the same call, so a second click on a
    ''' gated button while work runs fails its FormReady check. Me.Controls lists only the form's
    ''' direct children, so buttons inside panels or group boxes are not touched.
    ''' </summary>
    Private Sub FormIsBusy(Busy As Boolean)

        Dim ctl As Control
        For Each ctl In Me.Controls
            If TypeOf ctl Is Button Then
                ctl.Enabled = Not Busy
            End If
        Next

        FormReady = Not Busy

    End Sub

    ''' <summary>
    ''' Runs two optional bulk actions on catalog parts, deleting unreferenced ones and converting
    ''' parts to inventory, after one confirmation that names both. Deletion runs first, so rows it
    ''' removes are no longer candidates for conversion. InvCount first carries the warning wording
    ''' and is later overwritten with the result counts for the final message.
    ''' </summary>
    Private Sub CreateClick()

        ' Do utility

        Dim RS As DataTable = Nothing
        Dim DelCnt, ConCnt As Integer
        Dim WhereClause, InvCount As String
        Dim HavePJObservation As Boolean

        InvCount = ""
        WhereClause = ""
        DelCnt = 0
        ConCnt = 0

        If DeleteUnused.Checked = False And ConvertInv.Checked = False Then
            MyMsgBox("Nothing to process!", "Automation", False, "")
            Exit Sub
        End If

        If DeleteUnused.Checked = True Then
            InvCount = "Deleting unused catalog parts"
        End If

        If ConvertInv.Checked = True Then
            ' When both boxes are ticked, the two phrases are joined into one warning, giving
            ' "Deleting unused catalog parts and Converting catalog parts to inventory cannot be
            ' undone."
            If InvCount <> "" Then InvCount &= " and "
            InvCount &= "Converting catalog parts to inventory"
        End If

        If Not YesNo("WARNING" & vbCrLf & vbCrLf & InvCount & " cannot be undone." & vbCrLf & vbCrLf & "Are you sure you want to do this?", "Continue?") Then Exit Sub

        ' The same category filter is appended to both the delete query and the convert query.
        ' CategoryID.Text is filled by the Choose Category callback in MyEvent, and its text goes
        ' into the SQL as it stands.
        If ApplyCat.Checked Then
            WhereClause = " AND CategoryID = " & CategoryID.Text
        End If

        ' Delete unused catalog parts
        If DeleteUnused.Checked Then
            ' Not in ServiceParts, MakeModelParts, JobItems or POItems 
            Dim n As Integer
            Dim sn As Double
            Dim j As Integer
            ' The status form created here is closed by NoStatus after the loop, whether or not
            ' the query returned rows.
            Dim s As StatusForm = CreateStatus("Deleting unused parts...")

            WaitOn()
            ' All matching catalog parts are loaded once, then each one is checked and deleted
            ' individually, so progress can be reported as records.
            If MySQLQuickQuery("Select * from Parts WHERE PartType = 'Catalog'" & WhereClause, RS, False) Then

                n = RS.Rows.Count
                sn = DateAndTime.Timer
                ' A part counts as used if its ID appears in JobItems, POItems, MakeModelParts or
                ' ServiceParts. The ElseIf chain stops at the first table that has it, so an
                ' unused part costs four lookups and a part found in JobItems costs one.
                For i As Integer = 0 To RS.Rows.Count - 1
                    HavePJObservation = False
                    If MySQLCheckQuery("Select PartID from JobItems WHERE PartID = " & RS.Rows(i)("PartID"), False) Then
                        HavePJObservation = True

                    ElseIf MySQLCheckQuery("Select PartID from POItems WHERE PartID = " & RS.Rows(i)("PartID"), False) Then
                        HavePJObservation = True

                    ElseIf MySQLCheckQuery("Select PartID from MakeModelParts WHERE PartID = " & RS.Rows(i)("PartID"), False) Then
                        HavePJObservation = True

                    ElseIf MySQLCheckQuery("Select PartID from ServiceParts WHERE PartID = " & RS.Rows(i)("PartID"), False) Then
                        HavePJObservation = True
                    End If

                    If Not HavePJObservation Then
                        ' j is the affected-row count of the DELETE. Only positive counts are
                        ' added to DelCnt, so the total reflects rows actually removed.
                        j = MySQLExecute("DELETE FROM Parts WHERE PartID = " & RS.Rows(i)("PartID"), False, "", False)
                        If j > 0 Then
                            DelCnt += j
                        End If
                    End If

                    ' Progress is redrawn at most about once a second. The time is measured with
                    ' DateAndTime.Timer, which counts seconds since midnight.
                    If DateAndTime.Timer - sn > 1 Then
                        StatusProgressUpdate(s, i, n, "records", False)
                        sn = DateAndTime.Timer
                    End If
                Next
            End If
            WaitOff()
            NoStatus(s)

            ' The deletion count replaces the warning wording, so if only deletion was chosen the
            ' message holds just this line.
            InvCount = DelCnt & " unused parts deleted."

        End If

        If ConvertInv.Checked Then

            WaitOn()
            ' Only visible catalog parts are converted, and hidden ones stay catalog. Parts
            ' removed by the delete pass above are no longer returned by this query.
            If MySQLQuickQuery("Select * from Parts WHERE Hidden = False AND PartType = 'Catalog'" & WhereClause, RS, False) Then
                For i As Integer = 0 To RS.Rows.Count - 1
                    MySQLExecute("UPDATE Parts SET PartType = 'Inventory' WHERE PartID = " & RS.Rows(i)("PartID"), False, "", False)
                    ' ConCnt counts each row the loop visits, whatever MySQLExecute reports for
                    ' it.
                    ConCnt += 1
                Next
            End If
            WaitOff()
            ' When both actions ran, a blank line separates the deletion result from the
            ' conversion result in the single message.
            If InvCount <> "" Then InvCount &= vbCrLf & vbCrLf

            InvCount = InvCount & ConCnt & " parts converted to inventory."
        End If

        MyMsgBox(InvCount, "Automation", False, "")

        ' Marks the cached parts pick list as stale, because part types changed and parts may have
        ' been deleted.
        PickListIsOld(PickMode.PM_Parts)

    End Sub

    ''' <summary>
    ''' Receives the name of a file chosen from the remote update list. It downloads the file into
    ''' the partsupdate folder under AppDotPath and unzips it when the name ends in ".zip"; that
    ''' comparison is case-sensitive. It then passes the local path to DoPartsImport with the form's
    ''' barcode and location options. An empty name only records ChosenFile.
    ''' </summary>
    Public Sub SetFileChoice(what As String)
        ' This called when user wants to process a specific file from the update server
        ' We download it to a local folder, unzip it if zipped, then process it

        Static bGate As Boolean
        Dim ReturnedString As String = ""
        Dim a As String
        Dim ps As String

        ' Try not to get double callbacks
        If bGate = True Then Exit Sub
        ' The Static gate keeps its value between calls, so a call arriving while an earlier one
        ' is still running returns at once. No path between here and the reset at the end leaves
        ' early, so the gate is always released after a normal run.
        bGate = True

        ChosenFile = what
        If what <> "" Then
            ' Store locally in partsupdate subfolder of appdotpath and process it
            ps = AppDotPath() & "partsupdate"
            ' a is the local target path. For example, the name "x.zip" gives AppDotPath()
            ' followed by "partsupdate\x.zip".
            a = ps & "\" & what
            ' Create subfolder if not exist
            MyDirectoryCreate(ps)
            ' Download it to local filename a
            If MyDownloadFile("https://www.sollatia.example/client/partsupdate/" & what, a) = "" Then
                ' File was downloaded successfully, maybe unzip
                If Strings.Right(what, 4) = ".zip" Then
                    ' DoUnZip extracts into the same folder and returns the extracted file's name
                    ' in ReturnedString, which replaces the zip path in a. On failure a is
                    ' blanked, so the import below is skipped.
                    If DoUnZip(a, ps, ReturnedString) Then
                        ' Successful, returned to us the name of the extracted file. process that
                        a = ps & "\" & ReturnedString
                    Else
                        MyMsgBox("Unzip was unsuccessful.", "Automation", False, "")
                        a = ""
                    End If
                End If
                ' A downloaded file whose name does not end in ".zip" is imported directly from
                ' where it was saved.
                If a <> "" Then
                    DoPartsImport(a, BarcodeCheck.Checked, LocationCheck.Checked)
                End If
            Else
                MyMsgBox("Download was unsuccessful.", "Automation", False, "")
            End If
        End If
        bGate = False
    End Sub

    ''' <summary>
    ''' Passing an empty name to SetFileChoice only resets ChosenFile, because SetFileChoice skips
    ''' the download and import for an empty string.
    ''' </summary>
    Private Sub ClearFileChoice()
        SetFileChoice("")
    End Sub

    ''' <summary>
    ''' Fetches the list of available update files and keeps only the names between a first line of
    ''' exactly START and a last line of exactly FINISH. It then shows those names in a FileListForm
    ''' tied to this form's FormID.
    ''' </summary>
    Private Sub DownloadClick()

        ' Download parts update file

        Dim a() As String

        ' Get list of available updates
        a = Split(MyGetURL("https://www.sollatia.example/client/partsupdates.php"), vbLf)

        ' Check if it starts with START and finishes with FINISH, drop both these lines, and keep the files in between
        Dim LL As New List(Of String)
        If IsArray(a) Then
            ' The response is split on line feeds only, so the marker lines must match exactly.
            ' For example, "START", "A.zip", "FINISH" on separate lines gives three elements and
            ' the list ["A.zip"]. A further newline after FINISH makes the last element empty, and
            ' then no names are kept.
            If a(LBound(a)) = "START" And a(UBound(a)) = "FINISH" Then
                For d As Integer = LBound(a) + 1 To UBound(a) - 1
                    LL.Add(a(d))
                Next
            End If
        End If

        ' LL is empty both when the markers are present with nothing between them and when the
        ' marker check fails; either way the user sees the same message.
        If LL.Count = 0 Then
            MyMsgBox("No parts updates available.", "Automation", False, "")
            Exit Sub
        End If

        ' ChosenFile is emptied before the list form opens, so it holds only a name picked from
        ' this list.
        ClearFileChoice()

        ' Display a form listing file options
        Dim fl As New FileListForm
        ' Callbacks come to us
        fl.DependencyID = FormID
        ' The list form receives the file names without their START and FINISH marker lines.
        fl.FileList.Items.AddRange(LL.ToArray)
        MyShowForm(fl)

    End Sub

    ''' <summary>
    ''' Lets the user pick a local parts file and imports it with the same barcode and location
    ''' options as a downloaded one. An empty path from FileDLG runs nothing.
    ''' </summary>
    Private Sub ImportClick()

        Dim a As String

        ' Import parts file

        a = FileDLG("Select parts file to import...", "", "", 1, 1, 1, Me)
        If a <> "" Then
            DoPartsImport(a, BarcodeCheck.Checked, LocationCheck.Checked)
        End If

    End Sub

    Private Sub ExportClick()

        ' Export parts to file
        DoPartsExport()

    End Sub

    Private Sub SearchBut_Click()

    End Sub

    ''' <summary>
    ''' Walks the database's table definitions and compares names case-insensitively, so "locations"
    ''' matches a table named Locations. DoPartsImport uses it to decide whether the source file
    ''' carries locations at all.
    ''' </summary>
    Private Function DAOTableExists(db As Database, Tablename As String) As Boolean

        Dim td As TableDef

        For Each td In db.TableDefs
            If LCase(td.Name) = LCase(Tablename) Then Return True
        Next

        Return False

    End Function

    ''' <summary>
    ''' Opens an Access database through a new DAO DBEngine and hands it back through the ByRef
    ''' DBRef. On any exception the error goes to HandleException along with the path, DBRef is set
    ''' to Nothing and False is returned, so callers must stop rather than use the reference.
    ''' </summary>
    Public Function OpenDAODB(ByRef DBRef As Database, DBPath As String) As Boolean

        Try
            Dim DBE As New DBEngine
            DBRef = DBE.OpenDatabase(DBPath)
            Return True
        Catch ex As Exception
            HandleException(ex, "while opening an access database", "Datafile = " & DBPath, "OpenDAODB")
            DBRef = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Merges an Access parts file into the live database. Locations are imported first when the
    ''' file has a Locations table. After that, either categories and parts are merged in full, or,
    ''' when UpdateBarcodes or UpdateLocations is set, existing parts matched by part number get
    ''' only their barcode or location changed. The old-to-new ID lists built in the earlier passes
    ''' rewrite SubOfID, CategoryID and LocationID, so those passes must finish before the parts
    ''' pass.
    ''' </summary>
    Private Sub DoPartsImport(pupath As String, Optional UpdateBarcodes As Boolean = False, Optional UpdateLocations As Boolean = False)

        ' This is the number of source rows between flushes of BatchSQL. The counter also includes
        ' rows skipped for a blank part number.
        Const BATCHSIZE As Integer = 1000
        Dim AsDB As Database = Nothing
        Dim AsRs As DAO.Recordset
        Dim myRS As New MyRSClass
        Dim Count As Integer
        Dim n As Integer
        Dim sn As Single
        Dim sql, aC As String
        Dim fi As Integer
        Dim BatchSQL As String = ""
        ' With New and two names in one Dim, each list gets its own instance. OldCat maps category
        ' IDs and OldLoc maps location IDs from the source file to this database.
        Dim OldCat, OldLoc As New List(Of OTNType)
        Dim ImportLocations As Boolean
        Dim ThisLocationID, NewLocationID As Integer

        Dim NewParts, UpdParts As Integer
        Dim BatchCount As Integer
        Dim HavePart As Boolean
        ' Set to True only after the last step succeeds. The shared PIMerror block uses it to tell
        ' a normal finish from a jump made by On Error.
        Dim gothere As Boolean

        Dim ErrorCode As Integer = 0
        Dim ErrorDescription As String = ""

        NewParts = 0
        UpdParts = 0
        BatchCount = 0

        ' Any runtime error from here on jumps to PIMerror. That block still closes the file,
        ' releases myRS, refreshes the pick lists and reports the counts reached so far.
        On Error GoTo PIMerror

        ' If the file cannot be opened, nothing has been started, so the method returns without
        ' InitOp or cleanup. If InitOp refuses, only the opened database is closed.
        If Not OpenDAODB(AsDB, pupath) Then Exit Sub
        If Not InitOp("Parts update", False, False, False) Then
            AsDB.Close()
            Exit Sub
        End If
        WaitOn()

        ' Locations are imported in both modes when the table exists, because the update-only
        ' branch needs OldLoc to translate LocationID.
        ImportLocations = DAOTableExists(AsDB, "Locations")
        If ImportLocations Then
            OpStatusUpdate("Importing locations...", False)
            AsRs = AsDB.OpenRecordset("Select * FROM Locations")
            If Not AsRs.EOF Then

                ' DAO reports an exact RecordCount only after moving to the last record. The
                ' recordset is therefore walked to the end and back before n is read for the
                ' progress total.
                AsRs.MoveLast()
                AsRs.MoveFirst()
                sn = DateAndTime.Timer
                Count = 0
                n = AsRs.RecordCount
                While Not AsRs.EOF

                    Dim TLoc As New OTNType
                    TLoc.OldID = AsRs.Fields("LocationID").Value
                    sql = AsRs.Fields("Location").Value
                    ' An existing location with the same name, matched with LIKE, is reused as it
                    ' is. Only its ID is recorded, and none of its fields are changed.
                    aC = "Select * FROM Locations WHERE Location Like " & CreateMySQLQueryString(sql)
                    If myRS.DoQuery(aC, "Locations", "LocationID", False, False, False) Then
                        TLoc.NewID = myRS("LocationID")
                    Else
                        ' Otherwise the Locations table is opened for adding. Each source field
                        ' from index 1 on whose name also exists locally is copied. The new row's
                        ' key is read from myRS.ID after Update.
                        myRS.DoQuery("Locations", "Locations", "LocationID", False, True, False)
                        myRS.AddNew()
                        For fi = 1 To AsRs.Fields.Count - 1
                            sql = AsRs.Fields(fi).Name
                            If myRS.FieldExists(sql) Then
                                myRS(sql) = AsRs.Fields(sql).Value
                            End If
                        Next
                        myRS.Update(False, "n/a")
                        TLoc.NewID = myRS.ID
                    End If
                    ' Every source location gets a map entry, whether it was matched or created,
                    ' so parts can later be pointed at it.
                    OldLoc.Add(TLoc)
                    AsRs.MoveNext()
                    Count += 1
                    If DateAndTime.Timer - sn > 0.5 Then
                        OpStatusProgressUpdate(Count, n, "records")
                        sn = DateAndTime.Timer
                    End If
                End While
            End If

        End If

        ' If we are updating barcodes or locations only, skip the categories and parts import
        If Not (UpdateLocations Or UpdateBarcodes) Then
            ' Categories and parts are merged only in the full import. The update-only branch
            ' further down uses just the location map.
            OpStatusUpdate("Importing categories...", False)
            ' Sorting by SubOfID puts top-level rows (SubOfID 0) before subcategories. The parent
            ' rewrite below can only find a parent that is already in OldCat.
            AsRs = AsDB.OpenRecordset("Select * FROM Categories WHERE AppliesTo = 'Parts' ORDER BY Categories.SubOfID")
            If Not AsRs.EOF Then

                AsRs.MoveLast()
                AsRs.MoveFirst()
                sn = DateAndTime.Timer
                Count = 0
                n = AsRs.RecordCount
                While Not AsRs.EOF

                    Dim TLoc As New OTNType
                    TLoc.OldID = AsRs.Fields("CategoryID").Value
                    sql = AsRs.Fields("Category").Value
                    ' Categories are matched by name within AppliesTo = 'Parts'. A match is reused
                    ' without changing its fields.
                    aC = "Select * FROM Categories WHERE AppliesTo = 'Parts' AND Category LIKE " & CreateMySQLQueryString(sql)
                    If myRS.DoQuery(aC, "Categories", "CategoryID", False, False, False) Then
                        TLoc.NewID = myRS("CategoryID")
                    Else
                        myRS.DoQuery("Categories", "Categories", "CategoryID", False, True, False)
                        myRS.AddNew()
                        For fi = 1 To AsRs.Fields.Count - 1
                            sql = AsRs.Fields(fi).Name
                            If myRS.FieldExists(sql) Then
                                myRS(sql) = AsRs.Fields(sql)
                            End If
                        Next
                        ' When the source FullCategory is empty, the category name is used in its
                        ' place.
                        If AsRs.Fields("FullCategory").Value = "" Then
                            myRS("FullCategory") = AsRs.Fields("Category")
                        Else
                            myRS("FullCategory") = AsRs.Fields("FullCategory")
                        End If
                        ' A source parent ID is translated through OldCat. If no entry matches,
                        ' SubOfID keeps whatever the field copy above wrote into it.
                        If AsRs.Fields("SubOfID").Value > 0 Then
                            For Each o As OTNType In OldCat
                                If o.OldID = AsRs.Fields("SubOfID").Value Then
                                    myRS("SubOfID") = o.NewID
                                    Exit For
                                End If
                            Next
                        End If
                        myRS.Update(False, "n/a")
                        TLoc.NewID = myRS.ID
                    End If
                    ' Each category gets a map entry whether it was matched or created, so child
                    ' categories and parts later in the file can find it.
                    OldCat.Add(TLoc)
                    AsRs.MoveNext()
                    Count += 1
                    If DateAndTime.Timer - sn > 0.5 Then
                        OpStatusProgressUpdate(Count, n, "records")
                        sn = DateAndTime.Timer
                    End If
                End While
            End If

            OpStatusUpdate("Importing parts...", False)
            sn = DateAndTime.Timer
            AsRs = AsDB.OpenRecordset("Parts")

            If Not AsRs.EOF Then

                AsRs.MoveLast()
                AsRs.MoveFirst()
                sn = DateAndTime.Timer
                Count = 0
                n = AsRs.RecordCount
                While Not AsRs.EOF

                    ' overwrite existing part with same part number
                    If AsRs.Fields("PartNumber").Value <> "" Then
                        ' Rows with an empty part number are skipped. All other rows are matched
                        ' against existing parts by exact part number, and a match is overwritten.
                        aC = "Select * from Parts WHERE PartNumber =  " & CreateMySQLQueryString(AsRs.Fields("PartNumber"))
                        If myRS.DoQuery(aC, "Parts", "PartID", False, False, False) Then
                            ' HavePart ends up False for a part that already exists, which is
                            ' edited in place and counted in UpdParts. It ends up True for a new
                            ' row, counted in NewParts. The PartType rule below depends on this
                            ' value.
                            HavePart = False
                            myRS.Edit()
                            UpdParts += 1
                        Else
                            HavePart = True
                            myRS.DoQuery("Parts", "Parts", "PartID", False, True, False)
                            myRS.AddNew()
                            NewParts += 1
                        End If
                        ' Fields are copied from index 1 on. The listed stock and link fields are
                        ' dropped. PartType is copied only for new rows, so an existing part keeps
                        ' its type. Field names missing from the local Parts table are ignored
                        ' rather than added.
                        For fi = 1 To AsRs.Fields.Count - 1
                            aC = AsRs.Fields(fi).Name
                            Select Case LCase(aC)
                                Case "quantity", "totalvalue", "onorder", "needed", "altpartid", "havealt", "rebuildjobid", "allocated"
                                    ' don't do these any more
                                    aC = ""
                                Case "parttype"
                                    If HavePart = False Then ' Do not overwrite parttype for existing parts - keep it as is
                                        aC = ""
                                    End If
                            End Select

                            If aC <> "" Then
                                ' If a field in the import isn't in our existing structure, do not create the field
                                If Not myRS.FieldExists(aC) Then aC = ""
                            End If

                            If aC <> "" Then
                                myRS(aC) = AsRs.Fields(aC)
                            End If
                        Next
                        ' Defaults are applied after the copy whenever the account, tax code or
                        ' COGS account is 0 or PartType is blank. For example, a new part whose
                        ' source has no PartType is saved as Catalog.
                        If myRS("AccountID") = 0 Then myRS("AccountID") = Acc_Parts
                        If myRS("TaxCodeID") = 0 Then myRS("TaxCodeID") = 1
                        If myRS("COGSAccountID") = 0 Then myRS("COGSAccountID") = Acc_COGS
                        If myRS("PartType") = "" Then myRS("PartType") = "Catalog"

                        ' Category and location IDs are rewritten through the maps. A source ID
                        ' with no map entry keeps the copied value. Without a Locations table the
                        ' copied LocationID is never translated.
                        If AsRs.Fields("CategoryID").Value > 0 Then
                            For Each o As OTNType In OldCat
                                If o.OldID = AsRs.Fields("CategoryID").Value Then
                                    myRS("CategoryID") = o.NewID
                                    Exit For
                                End If
                            Next
                        End If

                        If ImportLocations Then
                            If AsRs.Fields("LocationID").Value > 0 Then
                                For Each o As OTNType In OldLoc
                                    If o.OldID = AsRs.Fields("LocationID").Value Then
                                        myRS("LocationID") = o.NewID
                                        Exit For
                                    End If
                                Next
                            End If
                        End If

                        ' Update receives BatchSQL. The loop below sends BatchSQL to MySQLExecute
                        ' once BATCHSIZE rows have passed and it is not empty.
                        myRS.Update(False, BatchSQL)

                    End If

                    AsRs.MoveNext()
                    Count += 1
                    BatchCount += 1
                    ' With BATCHSIZE 1000, a file of 2500 rows flushes after rows 1000 and 2000,
                    ' and the finish-off step after the loops sends the rest.
                    If BatchCount >= BATCHSIZE And (BatchSQL <> "") Then
                        MySQLExecute(BatchSQL, False, "Parts import", False)
                        BatchSQL = ""
                        BatchCount = 0
                    End If
                    If DateAndTime.Timer - sn > 0.5 Then
                        OpStatusProgressUpdate(Count, n, "records")
                        sn = DateAndTime.Timer
                    End If
                End While
            End If

        Else

            ' Just update locations and/or barcodes

            OpStatusUpdate("Updating parts...", False)
            sn = DateAndTime.Timer
            ' Update-only mode: parts whose number is not found locally are skipped, so no parts
            ' are created in this branch.
            AsRs = AsDB.OpenRecordset("Parts")

            If Not AsRs.EOF Then

                AsRs.MoveLast()
                AsRs.MoveFirst()
                sn = DateAndTime.Timer
                Count = 0
                n = AsRs.RecordCount
                While Not AsRs.EOF

                    ' update existing part with same part number
                    If AsRs.Fields("PartNumber").Value <> "" Then
                        aC = "Select * from Parts WHERE PartNumber =  " & CreateMySQLQueryString(AsRs.Fields("PartNumber"))
                        If myRS.DoQuery(aC, "Parts", "PartID", False, False, False) Then
                            myRS.Edit()
                            UpdParts += 1
                            ' The barcode is copied as it is, so an empty barcode in the file
                            ' clears the existing one.
                            If UpdateBarcodes Then
                                myRS("BarCode") = AsRs.Fields("BarCode")
                            End If
                            If UpdateLocations Then
                                ' A location changes only when the file had a Locations table and
                                ' the part's source LocationID has a map entry. Otherwise the
                                ' existing LocationID stays.
                                If ImportLocations Then
                                    ThisLocationID = AsRs.Fields("LocationID").Value
                                    NewLocationID = 0
                                    For Each o As OTNType In OldLoc
                                        If o.OldID = ThisLocationID Then
                                            NewLocationID = o.NewID
                                            Exit For
                                        End If
                                    Next
                                    If NewLocationID <> 0 Then
                                        myRS("LocationID") = NewLocationID
                                    End If
                                End If
                            End If
                            myRS.Update(False, BatchSQL)

                        End If
                    End If

                    AsRs.MoveNext()
                    Count += 1
                    BatchCount += 1
                    If BatchCount >= BATCHSIZE And (BatchSQL <> "") Then
                        MySQLExecute(BatchSQL, False, "Parts import", False)
                        BatchSQL = ""
                        BatchCount = 0
                    End If
                    If DateAndTime.Timer - sn > 1 Then
                        OpStatusProgressUpdate(Count, n, "records")
                        sn = DateAndTime.Timer
                    End If
                End While
            End If

        End If

        ' finish off batch
        If BatchSQL <> "" Then
            ' Sends whatever BatchSQL still holds after either branch, then shows the progress as
            ' complete.
            MySQLExecute(BatchSQL, False, "Parts import", False)
            BatchSQL = ""
            OpStatusProgressUpdate(n, n, "records")
        End If

        gothere = True
' This label is reached both by falling through after success and by an On Error jump, and the
' cleanup below runs in both cases.
PIMerror:

        If Not gothere Then
            ErrorCode = Err.Number
            ErrorDescription = Err.Description
        End If


        AsRs = Nothing

        AsDB.Close()
        AsDB = Nothing
        CleanupMyRS(myRS)

        ' Categories, locations and parts may all have changed, so all three cached pick lists are
        ' marked stale.
        PickListIsOld(PickMode.PM_Categories)
        PickListIsOld(PickMode.PM_Locations)
        PickListIsOld(PickMode.PM_Parts)

        WaitOff()
        EndOp(False)

        ' The counts cover work done up to any error. An example message is "3 parts added, 12
        ' parts modified." followed by either the completion line or the error code and
        ' description.
        Dim completestring As String = NewParts & " parts added, " & UpdParts & " parts modified." & vbCrLf & vbCrLf
        If gothere Then
            ' report worked
            completestring &= "Parts update complete."
        Else
            ' report problem
            completestring &= "Parts update encountered error: " & ErrorCode & " " & ErrorDescription
        End If

        MyMsgBox(completestring, "Automation", False, "")

    End Sub

    ''' <summary>
    ''' Writes this database's locations, part categories, and non-system parts that have a part
    ''' number into a dated copy of the pub.adb template in the partsupdate folder. Only the copy is
    ''' opened. The tables are written in that order so each part's category and location can be
    ''' remapped through maps built by the earlier passes.
    ''' </summary>
    Private Sub DoPartsExport()

        ' We export parts to Locations, Categories, Parts
        Dim AsDB As Database = Nothing
        Dim AsRs As DAO.Recordset
        Dim RS As DataTable = Nothing
        Dim Count As Integer
        Dim ErrCode As Integer = 0
        Dim sql As String
        Dim fi As Integer
        Dim OldCat, OldLoc As New List(Of OTNType)
        Dim ErrDescription As String = ""
        Dim gothere As Boolean
        Dim df As String
        Dim n As Integer
        Dim sn As Single

        ' Errors after this point jump to PEerror, which closes the file and reports the count
        ' reached.
        On Error GoTo PEerror

        ' make import adb
        Dim pf As String = AppDotPath() & "partsupdate\"
        Dim fl As String = pf & "pub.adb"
        ' Check existing file exists
        If Not MyFileExists(fl) Then
            MyMsgBox("Parts update template not found. Unable to export.", "Automation", False, "")
            Exit Sub
        End If

        ' Create new filename with sitename and date (so it isn't overwritten if done
        ' multiple times, and date so we know which is which
        Dim nfl As String = pf & Sitename & " parts export (" & Format(Now, "dd-MM-yyyy") & ").adb"

        ' Check new file exists and delete it
        If MyFileExists(nfl) Then
            ' Delete it
            If Not MyFileDelete(nfl, False) Then
                ' The export stops if an earlier file with the same name cannot be removed, rather
                ' than writing into it.
                MyMsgBox("Couldn't delete existing file " & nfl & ". Unable to export.", "Automation", False, "")
                Exit Sub
            End If
        End If
        ' Copy master to new file
        If Not MyFileCopy(fl, nfl, False) Then
            ' A failed copy leaves nothing open, because InitOp and WaitOn have not run yet.
            MyMsgBox("Couldn't create file " & nfl & ". Unable to export.", "Automation", False, "")
            Exit Sub
        End If

        If Not OpenDAODB(AsDB, nfl) Then
            MyMsgBox("Couldn't open file " & nfl & ". Unable to export.", "Automation", False, "")
            Exit Sub
        End If
        ' If InitOp refuses, the copy is closed but left on disk.
        If Not InitOp("Parts export", False, False, False) Then
            AsDB.Close()
            Exit Sub
        End If
        WaitOn()

        OpStatusUpdate("Exporting locations...", False)
        AsRs = AsDB.OpenRecordset("Locations")

        If MySQLQuickQuery("Select * FROM Locations", RS, False) Then

            ' Every field of the target table, from index 0, is filled from the column of the same
            ' name in the MySQL result. The template's tables must therefore not contain columns
            ' that the query does not return.
            For i As Integer = 0 To RS.Rows.Count - 1
                Dim TLoc As New OTNType
                TLoc.OldID = RS.Rows(i)("LocationID")
                AsRs.AddNew()
                For fi = 0 To AsRs.Fields.Count - 1
                    df = AsRs.Fields(fi).Name
                    AsRs.Fields(df).Value = RS.Rows(i)(df)
                Next
                ' NewID is read back from the target row after the copy, so the map records
                ' whatever LocationID the exported row holds.
                TLoc.NewID = AsRs.Fields("LocationID").Value
                OldLoc.Add(TLoc)
                ' DAO's Update with type 1 saves the added row as a regular update.
                AsRs.Update(1)
                Count += 1
            Next

        End If

        OpStatusUpdate("Exporting categories...", False)
        AsRs = AsDB.OpenRecordset("Categories")
        If MySQLQuickQuery("Select * from Categories WHERE AppliesTo = 'Parts' ORDER BY SubOfID", RS, False) Then
            ' NOTE - this requires the categories table be in parents first order
            For i As Integer = 0 To RS.Rows.Count - 1
                Dim TLoc As New OTNType
                TLoc.OldID = RS.Rows(i)("CategoryID")
                AsRs.AddNew()
                For fi = 0 To AsRs.Fields.Count - 1
                    df = AsRs.Fields(fi).Name
                    AsRs.Fields(df).Value = RS.Rows(i)(df)
                Next
                ' Parent IDs are translated through OldCat as the rows are written. A parent not
                ' yet in the map leaves the copied value in place.
                If RS.Rows(i)("SubOfID") > 0 Then
                    For Each o As OTNType In OldCat
                        If o.OldID = RS.Rows(i)("SubOfID") Then
                            AsRs.Fields("SubOfID").Value = o.NewID
                            Exit For
                        End If
                    Next
                End If
                TLoc.NewID = AsRs.Fields("CategoryID").Value
                OldCat.Add(TLoc)
                AsRs.Update(1)
                Count += 1
            Next

        End If

        OpStatusUpdate("Exporting parts...", False)
        sn = DateAndTime.Timer
        AsRs = AsDB.OpenRecordset("Parts")

        ' System parts and parts without a number are excluded from the export.
        If MySQLQuickQuery("Select * from Parts WHERE PartNumber <> '' AND System = False", RS, False) Then
            n = RS.Rows.Count
            For i As Integer = 0 To RS.Rows.Count - 1

                ' This check repeats the query's filter. A row skipped here is still counted in
                ' the progress display but not in Count.
                If RS.Rows(i)("PartNumber") <> "" Then

                    AsRs.AddNew()
                    For fi = 0 To AsRs.Fields.Count - 1
                        df = AsRs.Fields(fi).Name
                        AsRs.Fields(df).Value = RS.Rows(i)(df)
                    Next
                    ' For iPart, part name cannot be blank
                    If AsRs.Fields("Part").Value = "" Then AsRs.Fields("Part").Value = AsRs.Fields("PartNumber").Value
                    If RS.Rows(i)("LocationID") > 0 Then
                        For Each o As OTNType In OldLoc
                            If o.OldID = RS.Rows(i)("LocationID") Then
                                AsRs.Fields("LocationID").Value = o.NewID
                                Exit For
                            End If
                        Next
                    End If
                    If RS.Rows(i)("CategoryID") > 0 Then
                        For Each o As OTNType In OldCat
                            If o.OldID = RS.Rows(i)("CategoryID") Then
                                AsRs.Fields("CategoryID").Value = o.NewID
                                Exit For
                            End If
                        Next
                    End If
                    AsRs.Update(1)
                    Count += 1

                End If
                If DateAndTime.Timer - sn > 1 Then
                    ' Progress uses the row index i, so it reaches at most n-1 of n.
                    OpStatusProgressUpdate(i, n, "records")
                    sn = DateAndTime.Timer
                End If

            Next

        End If

        gothere = True
' This label is reached on success and on error alike, so the file is always closed and the busy
' state ended.
PEerror:

        If Not gothere Then
            ErrCode = Err.Number
            ErrDescription = Err.Description
        End If

        AsRs = Nothing
        AsDB.Close()
        AsDB = Nothing
        WaitOff()
        EndOp(False)

        ' Count adds up locations, categories and parts together, so the reported total is records
        ' written, not parts.
        sql = Count & " records exported. "
        If gothere Then
            sql &= "Parts export complete." & vbCrLf & vbCrLf & "The export file is: " & nfl
        Else
            sql &= "Parts export encountered error: " & ErrCode & " " & ErrDescription
        End If
        MyMsgBox(sql, "Automation", False, "")

    End Sub

    ''' <summary>
    ''' Receives picklist results for this form: what names the list that answered and id carries
    ''' the selection. A Category or Location result either fills the filter boxes or starts the
    ''' second step of an assignment by opening a multi-select parts list. A Parts result applies
    ''' the pending Action to each selected ID, with one statement per part.
    ''' </summary>
    Public Overrides Sub MyEvent(what As String, id As Object)

        Select Case what

            Case "Category"

                If Action = "Assign Category" Then

                    ' The chosen category is kept in fields, because the update happens in a later
                    ' callback after the parts list returns.
                    ChosenCatID = GetInteger(id)
                    ChosenCatString = GetCategory(ChosenCatID, False)

                    ' Find out which parts to assign
                    Action = "Assign Category"
                    DoPicklist(PickMode.PM_Parts, True, "", FormID, 0, "", 0, False, False, False, Nothing)

                ElseIf Action = "Choose Category" Then

                    ' Choose Category only fills the filter boxes that CreateClick reads, and no
                    ' parts are changed.
                    CategoryID.Text = GetInteger(id).ToString()
                    CategoryBox.Text = GetCategory(GetInteger(id), False)

                End If

            Case "Location"

                If Action = "Assign Location" Then

                    ChosenLocID = GetInteger(id)
                    ChosenLocString = GetLocation(ChosenLocID)

                    ' Find out which parts to assign
                    Action = "Assign Location"
                    DoPicklist(PickMode.PM_Parts, True, "", FormID, 0, "", 0, False, False, False, Nothing)

                End If

            Case "Parts"

                If Action = "Assign Category" Then

                    ' Nothing is updated unless a category was chosen first. id is indexed as a
                    ' collection of part IDs.
                    If ValidID(ChosenCatID) Then
                        WaitOn()
                        Dim i As Integer
                        Dim n As Integer
                        Dim id2 As Integer
                        i = 0
                        n = 0
                        For k As Integer = 0 To id.count - 1
                            id2 = id(k)
                            i += 1
                            ' n sums the rows each UPDATE reports, and i counts the selected
                            ' parts. For example, with 5 parts selected and 3 reported, the
                            ' message says 3 assigned and 2 not.
                            n += MySQLExecute("UPDATE Parts SET CategoryID = " & ChosenCatID & " WHERE PartID = " & id2, False, "", False)
                        Next
                        PickListIsOld(PickMode.PM_Parts)
                        WaitOff()
                        If n <> i Then
                            MyMsgBox(n & " parts  were assigned the category." & vbCrLf & i - n & " parts were not assigned the category.", "Automation", False, "")
                        Else
                            MyMsgBox("Category has been assigned to the selected parts.", "Automation", False, "")
                        End If
                    End If

                ElseIf Action = "Assign Location" Then

                    If ValidID(ChosenLocID) Then
                        WaitOn()
                        Dim i As Integer
                        Dim n As Integer
                        Dim id2 As Integer
                        i = 0
                        n = 0
                        For k As Integer = 0 To id.count - 1
                            id2 = id(k)
                            i += 1
                            ' Location assignment follows the same per-part loop and message as
                            ' the category assignment, using ChosenLocID.
                            n += MySQLExecute("UPDATE Parts SET LocationID = " & ChosenLocID & " WHERE PartID = " & id2, False, "", False)
                        Next
                        PickListIsOld(PickMode.PM_Parts)
                        WaitOff()
                        If n <> i Then
                            MyMsgBox(n & " parts were assigned the location." & vbCrLf & i - n & " parts were not assigned the location.", "Automation", False, "")
                        Else
                            MyMsgBox("Location has been assigned to the selected parts.", "Automation", False, "")
                        End If
                    End If

                ElseIf Action = "Hide Parts" Then

                    If YesNo("Are you sure you want to hide the selected parts?", "Hide parts?") Then
                        WaitOn()
                        Dim i As Integer
                        Dim id2 As Integer
                        Dim n As Integer
                        i = 0
                        n = 0
                        For k As Integer = 0 To id.count - 1
                            id2 = id(k)
                            i += 1
                            ' Only catalog parts, or parts with zero quantity and zero value, are
                            ' hidden. Any other part matches no row and is reported as not hidden.
                            n += MySQLExecute("UPDATE Parts SET Hidden = True WHERE (PartType = 'Catalog' OR (Quantity = 0 AND TotalValue = 0)) AND PartID = " & id2, False, "", False)
                        Next
                        PickListIsOld(PickMode.PM_Parts)
                        WaitOff()
                        If n <> i Then
                            MyMsgBox(n & " parts were hidden." & vbCrLf & i - n & " parts were not hidden due to having a non-zero quantity or value.", "Automation", False, "")
                        Else
                            MyMsgBox("The selected parts have been hidden.", "Automation", False, "")
                        End If
                    End If

                ElseIf Action = "Convert to Inventory" Then

                    If YesNo("Are you sure you want to convert the selected parts to inventory?", "Convert parts?") Then
                        WaitOn()
                        Dim i As Integer
                        Dim id2 As Integer
                        Dim n As Integer
                        i = 0
                        n = 0
                        For k As Integer = 0 To id.count - 1
                            id2 = id(k)
                            i += 1
                            ' Only Catalog and Buy-In parts become Inventory. A part that is
                            ' already Inventory, or of any other type, matches no row.
                            n += MySQLExecute("UPDATE Parts SET PartType = 'Inventory' WHERE (PartType = 'Catalog' OR PartType = 'Buy-In') AND PartID = " & id2, False, "", False)
                        Next
                        PickListIsOld(PickMode.PM_Parts)
                        WaitOff()
                        If n <> i Then
                            MyMsgBox(n & " parts were converted." & vbCrLf & i - n & " parts were not converted (perhaps they were already inventory).", "Automation", False, "")
                        Else
                            MyMsgBox("The selected parts have been converted.", "Automation", False, "")
                        End If
                    End If

                ElseIf Action = "Convert to Buy-In" Then

                    If YesNo("Are you sure you want to convert the selected parts to Buy-Ins?", "Convert parts?") Then
                        WaitOn()
                        Dim i As Integer
                        Dim id2 As Integer
                        Dim n As Integer
                        i = 0
                        n = 0
                        For k As Integer = 0 To id.count - 1
                            id2 = id(k)
                            i += 1
                            ' Only Catalog and Inventory parts become Buy-In. A part of any other
                            ' type is reported as not converted.
                            n += MySQLExecute("UPDATE Parts SET PartType = 'Buy-In' WHERE (PartType = 'Catalog' OR PartType = 'Inventory') AND PartID = " & id2, False, "", False)
                        Next
                        PickListIsOld(PickMode.PM_Parts)
                        WaitOff()
                        If n <> i Then
                            MyMsgBox(n & " parts were converted." & vbCrLf & i - n & " parts were not converted (perhaps they were already buy-ins).", "Automation", False, "")
                        Else
                            MyMsgBox("The selected parts have been converted.", "Automation", False, "")
                        End If
                    End If

                ElseIf Action = "Delete" Then

                    If YesNo("Are you sure you want to delete the selected parts?", "Delete parts?") Then
                        WaitOn()
                        Dim i As Integer
                        Dim id2 As Integer
                        Dim n As Integer
                        i = 0
                        n = 0
                        For k As Integer = 0 To id.Count - 1
                            id2 = id(k)
                            i += 1
                            ' Or, unlike OrElse, runs all four reference checks for every part. A
                            ' part found in any of the tables is not deleted, and Rebuild parts
                            ' are excluded by the DELETE itself. Both cases add to the not-deleted
                            ' count.
                            If Not (MySQLCheckQuery("Select PartID from JobItems WHERE PartID = " & id2, False) Or
                                    MySQLCheckQuery("Select PartID from ServiceParts WHERE PartID = " & id2, False) Or
                                    MySQLCheckQuery("Select PartID from MakeModelParts WHERE PartID = " & id2, False) Or
                                    MySQLCheckQuery("Select PartID from POItems WHERE PartID = " & id2, False)) Then
                                n += MySQLExecute("DELETE FROM Parts WHERE PartID = " & id2 & " AND PartType <> 'Rebuild'", False, "", False)
                            End If
                        Next
                        PickListIsOld(PickMode.PM_Parts)
                        WaitOff()
                        If n <> i Then
                            MyMsgBox(n & " parts were deleted." & vbCrLf & i - n & " parts were not deleted (referenced in the system).", "Automation", False, "")
                        Else
                            MyMsgBox("The selected parts have been deleted.", "Automation", False, "")
                        End If
                    End If

                End If

        End Select

    End Sub

    ''' <summary>
    ''' Gated like the other long-running buttons, so a click while FormReady is False does nothing.
    ''' </summary>
    Private Sub SetMinMaxBut_Click() Handles SetMinMaxBut.Click
        If FormReady Then
            FormIsBusy(True)
            SetValueClick()
            FormIsBusy(False)
        End If
    End Sub

    ''' <summary>
    ''' Sets MinimumStock and MaximumStock on inventory parts in one of two ways. Option 0 writes
    ''' the two typed values to every inventory part with one UPDATE. Option 1 works out the limits
    ''' for each visible inventory part from its job usage over the chosen period.
    ''' </summary>
    Private Sub SetValueClick()

        ' Set inventory min/max values, either to fixed values or from job usage over a period

        Dim iCnt, N As Integer
        Dim SDays As Integer
        Dim rs As DataTable = Nothing, rs2 As DataTable = Nothing
        Dim MinimumStock, AvgPerMonth, TotalQty As Double
        Dim L, D, UpdCnt As Integer

        If MMOption0.Checked = False And MMOption1.Checked = False Then
            MyMsgBox("Please select an option.", "Automation", False, "")
            Exit Sub
        End If

        If MMOption0.Checked = True Then

            If Not IsNumeric(MinBox.Text) Or Not IsNumeric(MaxBox.Text) Then
                MyMsgBox("Please enter valid numbers for min and max.", "Automation", False, "")
                Exit Sub
            End If

            ' The minimum must be strictly below the maximum, so 5 and 5 is refused along with 6
            ' and 5.
            If GetDouble(MinBox.Text) >= GetDouble(MaxBox.Text) Then
                MyMsgBox("Your minimum value is the same as or greater than your maximum value.", "Automation", False, "")
                Exit Sub
            End If

            WaitOn()

            ' After IsNumeric accepts them, the typed values go into the SQL as they were entered.
            ' Hidden inventory parts are included here, unlike option 1.
            UpdCnt = MySQLExecute("UPDATE Parts SET MinimumStock = " & MinBox.Text & ", MaximumStock = " & MaxBox.Text & " WHERE PartType = 'Inventory'", False, "", False)

            PickListIsOld(PickMode.PM_Parts)
            WaitOff()
            MyMsgBox(UpdCnt & "Inventory items updated.", "Automation", False, "")
            Exit Sub

        ElseIf MMOption1.Checked = True Then

            If MMPeriod.SelectedIndex = -1 Then
                MyMsgBox("Please select a period for sales data.", "Automation", False, "")
                Exit Sub
            End If

            ' SDays holds a number of months. It is used both to step the start date back with
            ' DateAdd "m" and as the divisor for the monthly average.
            Select Case MMPeriod.Items(MMPeriod.SelectedIndex)
                Case "Last month" : SDays = 1
                Case "Last 3 months" : SDays = 3
                Case "Last 6 months" : SDays = 6
                Case "Last year" : SDays = 12
            End Select

            ' Get the count of all inventory items excluding hidden
            If MySQLQuickQuery("Select Count(*) as `Cnt` FROM Parts WHERE PartType = 'Inventory' AND Hidden = False", rs, False) Then
                ' iCnt serves as the progress total, and a zero count stops the method before
                ' InitOp.
                If Not IsDBNull(rs.Rows(0)("Cnt")) Then
                    iCnt = rs.Rows(0)("Cnt")
                End If
            End If
            If iCnt = 0 Then
                MyMsgBox("No inventory items found.", "Automation", False, "")
                Exit Sub
            End If

            N = 0

            ' InitOp must succeed before the status calls. EndOp below closes the operation,
            ' including after a cancel.
            If Not InitOp("Inventory update", False, False, False) Then Exit Sub
            OpStatusUpdate("Updating inventory...", False)

            WaitOn()


            If MySQLQuickQuery("Select * from Parts WHERE PartType = 'Inventory' AND Hidden = False", rs2, False) Then

                For i As Integer = 0 To rs2.Rows.Count - 1

                    ' get usage in this period (X months) for this part
                    TotalQty = 0

                    ' The period runs from SDays months before now up to now. Both ends are
                    ' converted with GetMyDateFromDate and compared with the job's ClosedDate, and
                    ' they are recomputed for each part.
                    D = GetMyDateFromDate(DateAdd("m", 0 - SDays, Now))
                    L = GetMyDateFromDate(Now)

                    ' Usage is the sum of Qty on job lines for this part whose job closed within
                    ' the period. When no rows match, the NULL leaves TotalQty at 0, which sets
                    ' both limits to 0.
                    If MySQLQuickQuery("Select Sum(Qty) AS `TQty` from JobItems INNER JOIN Jobs ON Jobs.JobID = JobItems.JobID WHERE PartID = " & rs2.Rows(i)("PartID") & " AND ClosedDate >= " & D & " AND ClosedDate <= " & L, rs, False) Then
                        If Not IsDBNull(rs.Rows(0)("TQty")) Then
                            TotalQty = rs.Rows(0)("TQty")
                        End If
                    End If

                    ' average usage per month is the maximum, half of it is the minimum
                    AvgPerMonth = GetDouble(GetInteger(TotalQty / SDays))

                    ' For example, 24 used over 3 months gives a maximum of 8 and a minimum of 4.
                    ' Both values pass through GetInteger before being written.
                    MinimumStock = GetDouble(GetInteger(AvgPerMonth / 2))

                    MySQLExecute("UPDATE Parts SET MinimumStock = " & MinimumStock & ", MaximumStock = " & AvgPerMonth & " WHERE PartID = " & rs2.Rows(i)("PartID"), False, "", False)

                    N += 1
                    OpStatusProgressUpdate(N, iCnt, "records")
                    ' Cancellation is checked after each part, so parts already updated keep their
                    ' new values.
                    If IsOpCancelled() Then Exit For

                Next
            End If

            EndOp(False)
            WaitOff()
        End If

        ' These lines are reached only by option 1, because the fixed-value branch returns
        ' earlier.
        CleanupDT(rs)
        CleanupDT(rs2)

    End Sub

    ''' <summary>
    ''' Imports a supplier price list in CSV form. The header line must match the expected text
    ''' exactly. Rows after it need at least 21 fields plus a part number and a name; new part
    ''' numbers are inserted as catalog parts, and known ones have their prices and tax flags
    ''' updated. Statements are queued with AddToBatchSQL and sent in groups of 100.
    ''' </summary>
    Private Sub DoARBImport()

        ' ARB csv file. Parts are created as catalog parts with TaxCodeID = 1, TaxIncluded = 1
        ' Categories are matched or created from the group description

        ' Typical ARB header line looks like this:
        ' PART NUMBER,DESCRIPTION,GROUP,GROUP DESCRIPTION,,UNIT,PER,DEALER,RRP/VIP,TRADE,STOCKIST,REGIONAL,REG DEALER,REG TRADE,REG STOCKIST,WT(kg),Barcode,code 1,code 2,code 3,

        Dim BusyMsg As String = ""
        Dim Filename, DataIn As String
        Dim TotalLines, LoopFrom, validdone As Integer
        Dim NonValid, ValidCount, CountNew, CountExisting As Integer
        Dim Lines() As String
        Dim fields() As String
        Dim gotheads As Boolean
        Dim pstr As String = ""
        Dim i As Integer
        Dim sn As Single
        Dim Count As Integer

        Dim batchline As Integer
        Dim cc As New Dictionary(Of Integer, String)
        Dim partnumberguid As String
        Dim partname As String
        Dim category As String
        Dim basecost As Decimal
        Dim baseprice(2) As Decimal
        Dim pn As Integer
        Dim gcn As Integer
        Dim prtype As String

        Dim prl As New Dictionary(Of Integer, String)
        Dim rs As DataTable = Nothing

        prtype = "ARB import"

        Filename = FileDLG("Open " & prtype & " file...", "*.csv", "", 1, 9, 1, Me)
        If Filename = "" Then Exit Sub
        If Not InitOp(prtype, False, False, False) Then Exit Sub
        WaitOn()

        OpStatusUpdate("Reading file...", False)
        DataIn = MyReadFile(Filename)

        If DataIn = "" Then
            MyMsgBox("Nothing to import.", "Automation", False, "")
            GoTo DoARBimportError2
        End If
        Lines = Split(DataIn, vbCrLf)

        If IsArray(Lines) Then
            For LoopFrom = LBound(Lines) To UBound(Lines)
                ' Lines before the header are skipped, and validdone becomes the index of the
                ' first data line.
                If Lines(LoopFrom) = "PART NUMBER,DESCRIPTION,GROUP,GROUP DESCRIPTION,,UNIT,PER,DEALER,RRP/VIP,TRADE,STOCKIST,REGIONAL,REG DEALER,REG TRADE,REG STOCKIST,WT(kg),Barcode,code 1,code 2,code 3," Then
                    gotheads = True
                    validdone = LoopFrom + 1
                    Exit For
                End If
            Next
            If Not gotheads Then
                MyMsgBox("Header record not found.", "Automation", False, "")
                GoTo DoARBimportError2
            End If
        Else
            MyMsgBox("Invalid data file.", "Automation", False, "")
            GoTo DoARBimportError2
        End If

        ' TotalLines counts the lines from the first data line to the end and is used only as the
        ' progress total.
        TotalLines = UBound(Lines) - validdone + 1
        sn = DateAndTime.Timer
        Count = 0

        ' Load the existing parts categories and part numbers
        OpStatusUpdate("Initialising...", False)
        ' Existing part categories and part numbers are cached in dictionaries keyed by ID.
        ' Lookups scan the values in order and take the first match, and TryAdd ignores a repeated
        ' ID.
        If MySQLQuickQuery("Select CategoryID,Category from Categories WHERE AppliesTo = 'Parts' ORDER BY CategoryID", rs, False) Then
            For i = 0 To rs.Rows.Count - 1
                prl.TryAdd(rs.Rows(i)("CategoryID"), rs.Rows(i)("Category"))
            Next
        End If

        If MySQLQuickQuery("Select PartID,PartNumber FROM Parts", rs, False) Then
            For i = 0 To rs.Rows.Count - 1
                cc.TryAdd(rs.Rows(i)("PartID"), rs.Rows(i)("PartNumber"))
            Next
        End If

        OpStatusUpdate("Processing...", False)

        pstr = ""
        batchline = 0
        Count = 0

        ' Read lines
        For i = validdone To UBound(Lines)

            Count += 1
            fields = SplitCSVLineToArray(Lines(i), True)
            If IsArray(fields) Then
                ' At least 21 fields, indexes 0 to 20, are required, which matches the header with
                ' its trailing comma. Shorter rows count as invalid.
                If UBound(fields) >= 20 Then
                    pn = 0
                    partnumberguid = fields(0)
                    partname = fields(1)
                    If DoCapitalise Then
                        partname = Capitalise(partname, False, False)
                    End If
                    category = fields(3)
                    gcn = 0
                    ' Column 11 is kept as basecost. Columns 12 to 14 are each multiplied by 1.1,
                    ' so 20.00 becomes 22.00. On insert and update alike, basecost goes to Price1,
                    ' scaled columns 12 and 13 go to Price2 and Price3, and scaled column 14 goes
                    ' to Cost.
                    basecost = GetCurrency(fields(11))
                    baseprice(0) = GetCurrency(fields(12))
                    baseprice(0) = baseprice(0) * 1.1
                    baseprice(1) = GetCurrency(fields(13))
                    baseprice(1) = baseprice(1) * 1.1
                    baseprice(2) = GetCurrency(fields(14))
                    baseprice(2) = baseprice(2) * 1.1

                    If partnumberguid <> "" And partname <> "" Then
                        ValidCount = ValidCount + 1
                        pn = 0
                        For Each pl In cc
                            If pl.Value = partnumberguid Then
                                pn = pl.Key
                                Exit For
                            End If
                        Next
                        ' A category is resolved only for a new part, so an existing part keeps
                        ' its CategoryID.
                        If pn = 0 Then
                            If category <> "" Then
                                For Each gn In prl
                                    If gn.Value = category Then
                                        gcn = gn.Key
                                        Exit For
                                    End If
                                Next
                                ' A group description not yet cached is inserted at once, not
                                ' batched, because MySQLGetLastID must supply the ID for the part
                                ' row. The new ID is then cached for later rows. With a blank
                                ' description gcn stays 0 and the part is inserted with CategoryID
                                ' 0.
                                If gcn = 0 Then
                                    ' create new category
                                    If MySQLExecute("INSERT INTO Categories (Category,FullCategory,AppliesTo) VALUES (" & CreateMySQLQueryString(category) & "," & CreateMySQLQueryString(category) & ",'Parts')", False, "", False) = 1 Then
                                        ' new cat
                                        gcn = MySQLGetLastID()
                                        If ValidID(gcn) Then
                                            prl.TryAdd(gcn, category)
                                        End If
                                    End If
                                End If
                            End If

                            AddToBatchSQL("INSERT INTO Parts (Part,PartNumber,CategoryID,PartType,AccountID,TaxCodeID,TaxIncluded,COGSAccountID,Cost,Price1,Price2,Price3) VALUES (" & CreateMySQLQueryString(partname) & "," & CreateMySQLQueryString(partnumberguid) & "," & gcn & ",'Catalog',9,1,1,12," & baseprice(2) & "," & basecost & "," & baseprice(0) & "," & baseprice(1) & ")", pstr, False, False)

                            batchline = batchline + 1
                            CountNew = CountNew + 1
                        Else
                            AddToBatchSQL("UPDATE Parts SET Price1 = " & basecost & ", Price2 = " & baseprice(0) & ", Price3 = " & baseprice(1) & ", Cost = " & baseprice(2) & ", TaxCodeID = 1, TaxIncluded = 1 WHERE PartID = " & pn, pstr, False, False)

                            batchline = batchline + 1
                            CountExisting = CountExisting + 1
                        End If
                    Else
                        NonValid = NonValid + 1
                    End If
                Else
                    NonValid = NonValid + 1
                End If
            End If

            ' Every 100 queued statements the batch is sent. A result of -1 abandons the remaining
            ' lines and jumps to the summary.
            If (batchline >= 100) And (pstr <> "") Then
                If MySQLExecute(pstr, False, prtype, False) = -1 Then
                    GoTo DoARBimportError2
                End If
                pstr = ""
                batchline = 0
            End If

            If DateAndTime.Timer - sn >= 1 Then
                OpStatusProgressUpdate(Count, TotalLines, "records")
                sn = DateAndTime.Timer
            End If

        Next

        ' Sends the final, partial batch.
        If batchline > 0 And pstr <> "" Then
            If MySQLExecute(pstr, False, prtype, False) <> -1 Then
                pstr = ""
                batchline = 0
            End If
        End If

' This shared exit is used by success and by every failure after InitOp, so EndOp and WaitOff run
' on each of those paths and the summary shows the counts reached.
DoARBimportError2:

        EndOp(False)
        WaitOff()
        BusyMsg = ""
        BusyMsg &= ValidCount & " valid records found." & vbCrLf
        BusyMsg &= NonValid & " invalid records found." & vbCrLf
        BusyMsg &= CountNew & " new parts records created." & vbCrLf
        BusyMsg &= CountExisting & " existing parts records updated."
        MyMsgBox(BusyMsg, "Automation", False, "")

    End Sub

    ''' <summary>
    ''' Imports a fixed-width supplier text file that has no header, reading every line by column
    ''' position. All parts go into one named category that is looked up or created first. New part
    ''' numbers are inserted as catalog parts and known ones get their prices and tax flags updated,
    ''' in batches of 100 statements.
    ''' </summary>
    Private Sub DoSuzukiImport()

        ' Suzuki fixed width txt file. Parts are added to the Suzuki parts category as catalog parts
        ' AccountID = 9, COGSAccountID = 12, TaxCodeID = 1, TaxIncluded = 0

        ' Column     Notes on data in column
        ' 1-15       Part number
        ' 16-51      Description
        ' 62-69      Dealer Net $ (/100, ie decimal 2)
        ' 70-77      DPL $ (/100, ie decimal 2)

        Dim BusyMsg As String = ""
        Dim Filename, DataIn As String
        Dim TotalLines As Integer
        Dim NonValid, ValidCount, CountNew, CountExisting As Integer
        Dim Lines() As String
        Dim pstr As String = ""
        Dim i As Integer
        Dim sn As Single
        Dim Count As Integer

        Dim batchline As Integer
        Dim cc As New Dictionary(Of Integer, String)
        Dim pn As Integer

        Const IMPORTTITLE As String = "Suzuki import"
        Dim rs As DataTable = Nothing

        Filename = FileDLG("Open Suzuki import file...", "*.txt", "", 1, 9, 1, Me)
        If Filename = "" Then Exit Sub
        If Not InitOp(IMPORTTITLE, False, False, False) Then Exit Sub

        WaitOn()
        OpStatusUpdate("Reading file...", False)
        DataIn = MyReadFile(Filename)
        If DataIn = "" Then
            MyMsgBox("Nothing to import.", "Automation", False, "")
            GoTo DoSuzukiImportError2
        End If

        Lines = Split(DataIn, vbCrLf)

        ' Every line counts toward the total. A blank line gives an empty part number, so it is
        ' counted as invalid.
        TotalLines = UBound(Lines) - LBound(Lines) + 1
        sn = DateAndTime.Timer
        Count = 0

        ' Check whether the Suzuki parts category exists. If not create it. If it does exist, retrieve its ID
        OpStatusUpdate("Initialising...", False)
        Dim OurCategory As String = CreateMySQLQueryString("Suzuki parts")
        Dim GNum As Integer
        ' GNum stays 0 if the category is neither found nor created, and parts are then inserted
        ' with CategoryID 0.
        If MySQLQuickQuery("Select CategoryID FROM Categories WHERE AppliesTo = 'Parts' AND Category = " & OurCategory, rs, False) Then
            GNum = rs.Rows(0)("CategoryID")
        End If
        If GNum = 0 Then
            If MySQLExecute("INSERT INTO Categories (Category,FullCategory,AppliesTo) VALUES (" & OurCategory & "," & OurCategory & ",'Parts')", False, "", False) = 1 Then
                GNum = MySQLGetLastID()
            End If
        End If

        If MySQLQuickQuery("Select PartID,PartNumber FROM Parts", rs, False) Then
            For i = 0 To rs.Rows.Count - 1
                cc.TryAdd(rs.Rows(i)("PartID"), rs.Rows(i)("PartNumber"))
            Next
        End If

        OpStatusUpdate("Processing...", False)

        ' Read lines
        For i = LBound(Lines) To UBound(Lines)

            Count += 1

            pn = 0
            ' Mid takes a 1-based start and a length, so (16, 36) reads columns 16 to 51 and (62,
            ' 8) reads columns 62 to 69. A short line yields a shorter or empty string rather than
            ' an error.
            Dim PartNumber As String = Trim(Mid(Lines(i), 1, 15))
            Dim p As String = Trim(Mid(Lines(i), 16, 36))
            If DoCapitalise Then
                p = Capitalise(p, False, False)
            End If
            Dim DealerPrice As Decimal = GetCurrency(Mid(Lines(i), 62, 8))
            ' Prices are stored without a decimal point, so a field holding 12345 becomes 123.45.
            DealerPrice /= 100
            Dim RetailPrice As Decimal = GetCurrency(Mid(Lines(i), 70, 8))
            RetailPrice /= 100
            ' Convert RRP to ex GST
            Dim RRP As Decimal = GetCurrency(RetailPrice / 1.1)

            ' RRP is the retail price divided by 1.1, so 110.00 gives 100.00. Retail goes to
            ' Price1, RRP to Price3 and the dealer price to Cost.
            If PartNumber <> "" And p <> "" Then
                ValidCount = ValidCount + 1
                pn = 0
                For Each pl In cc
                    If pl.Value = PartNumber Then
                        pn = pl.Key
                        Exit For
                    End If
                Next
                If pn = 0 Then
                    AddToBatchSQL("INSERT INTO Parts (Part,PartNumber,CategoryID,PartType,AccountID,TaxCodeID,TaxIncluded,COGSAccountID,Price1,Price3,Cost) " &
                                  "VALUES (" & CreateMySQLQueryString(p) & "," & CreateMySQLQueryString(PartNumber) & "," & GNum & ",'Catalog',9,1,0,12," & RetailPrice & "," & RRP & "," & DealerPrice & ")", pstr, False, False)
                    batchline = batchline + 1
                    CountNew = CountNew + 1
                Else
                    AddToBatchSQL("UPDATE Parts SET Price1 = " & RetailPrice & ", Price3 = " & RRP & ", Cost = " & DealerPrice & ", TaxCodeID = 1, TaxIncluded = 0 WHERE PartID = " & pn, pstr, False, False)
                    batchline = batchline + 1
                    CountExisting = CountExisting + 1
                End If
            Else
                NonValid = NonValid + 1
            End If

            If (batchline >= 100) And (pstr <> "") Then
                If MySQLExecute(pstr, False, IMPORTTITLE, False) = -1 Then
                    GoTo DoSuzukiImportError2
                End If
                pstr = ""
                batchline = 0
            End If

            If DateAndTime.Timer - sn >= 1 Then
                OpStatusProgressUpdate(Count, TotalLines, "records")
                sn = DateAndTime.Timer
            End If

        Next

        If batchline > 0 And pstr <> "" Then
            If MySQLExecute(pstr, False, IMPORTTITLE, False) <> -1 Then
                pstr = ""
                batchline = 0
            End If
        End If

DoSuzukiImportError2:

        EndOp(False)
        WaitOff()
        BusyMsg = ""
        BusyMsg &= ValidCount & " valid records found." & vbCrLf
        BusyMsg &= NonValid & " invalid records found." & vbCrLf
        BusyMsg &= CountNew & " new parts records created." & vbCrLf
        BusyMsg &= CountExisting & " existing parts records updated."
        MyMsgBox(BusyMsg, "Automation", False, "")

    End Sub

    ''' <summary>
    ''' Imports a supplier CSV whose header is recognised by its first 27 characters. A fixed
    ''' category and two accounts named after it are looked up or created before any row is read,
    ''' and their IDs are written into each new part, which is inserted as Inventory. Existing part
    ''' numbers get Price1, Cost and tax flags updated, in batches of 100 statements.
    ''' </summary>
    Private Sub DoTJMImport()

        ' TJM csv file. Parts are added to the TJM Parts category as inventory parts
        ' Parts and Cost Of Goods Sold accounts for TJM Parts are created if missing
        ' TaxCodeID = 1, TaxIncluded = 0

        ' Typical TJM header line looks like this:
        ' ITEMNUMBER,Base Description,Part Group,Price Structure,Cost Price,Retail Price,Trade Price,Current Stock,Available Stock,Stock On Order,Stock On Pick,Minimum Stock,Maximum Stock,sbdesc,Barcode

        Dim BusyMsg As String = ""
        Dim Filename, DataIn As String
        Dim TotalLines, LoopFrom, validdone As Integer
        Dim NonValid, ValidCount, CountNew, CountExisting As Integer
        Dim Lines() As String
        Dim fields() As String
        Dim gotheads As Boolean
        Dim pstr As String = ""
        Dim i As Integer
        Dim sn As Single
        Dim Count As Integer

        Dim batchline As Integer
        Dim cc As New Dictionary(Of Integer, String)
        Dim partnumberguid As String
        Dim partname As String
        Dim basecost As Decimal
        Dim baseprice(2) As Decimal
        Dim pn As Integer

        Const IMPORTTITLE As String = "TJM import"
        Dim rs As DataTable = Nothing

        Dim gcn, acn, tcn As Integer

        Filename = FileDLG("Open " & IMPORTTITLE & " file...", "*.csv", "", 1, 9, 1, Me)
        If Filename = "" Then Exit Sub
        If Not InitOp(IMPORTTITLE, False, False, False) Then Exit Sub
        WaitOn()

        OpStatusUpdate("Reading file...", False)
        DataIn = MyReadFile(Filename)

        If DataIn = "" Then
            MyMsgBox("Nothing to import.", "Automation", False, "")
            GoTo DoTJMImportError2
        End If
        Lines = Split(DataIn, vbCrLf)

        If IsArray(Lines) Then
            For LoopFrom = LBound(Lines) To UBound(Lines)
                ' 27 is the length of "ITEMNUMBER,Base Description", so only the start of the
                ' header is checked and later columns may differ.
                If Strings.Left(Lines(LoopFrom), 27) = "ITEMNUMBER,Base Description" Then
                    gotheads = True
                    validdone = LoopFrom + 1
                    Exit For
                End If
            Next
            If Not gotheads Then
                MyMsgBox("Header record not found.", "Automation", False, "")
                GoTo DoTJMImportError2
            End If
        Else
            MyMsgBox("Invalid data file.", "Automation", False, "")
            GoTo DoTJMImportError2
        End If

        TotalLines = UBound(Lines) - validdone + 1
        sn = DateAndTime.Timer
        Count = 0

        ' Check whether the TJM Parts category and accounts exist. If not create them, otherwise retrieve their IDs
        OpStatusUpdate("Initialising...", False)
        Dim OurCategory As String = CreateMySQLQueryString("TJM Parts")
        If MySQLQuickQuery("Select CategoryID FROM Categories WHERE AppliesTo = 'Parts' AND Category = " & OurCategory, rs, False) Then
            gcn = rs.Rows(0)("CategoryID")
        End If
        If gcn = 0 Then
            If MySQLExecute("INSERT INTO Categories (Category,FullCategory,AppliesTo) VALUES (" & OurCategory & "," & OurCategory & ",'Parts')", False, "", False) = 1 Then
                gcn = MySQLGetLastID()
            End If
        End If
        ' Each account is identified by its name together with fixed type and parent IDs, so a
        ' same-named account with other IDs leads to a new insert. If an insert fails, the ID
        ' stays 0 and is written into new parts as 0.
        If MySQLQuickQuery("Select AccountID FROM Accounts WHERE Account = " & OurCategory & " AND AccountTypeID = 8 AND SubOfID = 9", rs, False) Then
            acn = rs.Rows(0)("AccountID")
        End If
        If acn = 0 Then
            If MySQLExecute("INSERT INTO Accounts (Account,FullAccount,AccountTypeID,SubOfID) VALUES (" & OurCategory & "," & CreateMySQLQueryString("Parts - TJM Parts") & ",8,9)", False, "", False) = 1 Then
                acn = MySQLGetLastID()
            End If
        End If
        If MySQLQuickQuery("Select AccountID FROM Accounts WHERE Account = " & OurCategory & " AND AccountTypeID = 9 AND SubOfID = 12", rs, False) Then
            tcn = rs.Rows(0)("AccountID")
        End If
        If tcn = 0 Then
            If MySQLExecute("INSERT INTO Accounts (Account,FullAccount,AccountTypeID,SubOfID) VALUES (" & OurCategory & "," & CreateMySQLQueryString("Cost Of Goods Sold - TJM Parts") & ",9,12)", False, "", False) = 1 Then
                tcn = MySQLGetLastID()
            End If
        End If

        If MySQLQuickQuery("Select PartID,PartNumber FROM Parts", rs, False) Then
            For i = 0 To rs.Rows.Count - 1
                cc.TryAdd(rs.Rows(i)("PartID"), rs.Rows(i)("PartNumber"))
            Next
        End If

        OpStatusUpdate("Processing...", False)

        ' Read lines
        For i = validdone To UBound(Lines)

            Count += 1
            fields = SplitCSVLineToArray(Lines(i), True)
            If IsArray(fields) Then
                ' At least 14 fields are required. Fields beyond those read here are ignored.
                If UBound(fields) >= 13 Then
                    pn = 0
                    partnumberguid = fields(0)   ' item number is part number
                    partname = fields(1)         ' Base description is part
                    If DoCapitalise Then
                        partname = Capitalise(partname, False, False)
                    End If
                    ' Column 5 is written to Price1 and column 4 to Cost.
                    baseprice(0) = GetCurrency(fields(5))
                    basecost = GetCurrency(fields(4))

                    If partnumberguid <> "" And partname <> "" Then
                        ValidCount = ValidCount + 1
                        pn = 0
                        For Each pl In cc
                            If pl.Value = partnumberguid Then
                                pn = pl.Key
                                Exit For
                            End If
                        Next
                        If pn = 0 Then
                            AddToBatchSQL("INSERT INTO Parts (Part, PartNumber, CategoryID, PartType, AccountID, TaxCodeID, TaxIncluded, COGSAccountID, Price1, Cost) " &
                                          "VALUES (" &
                                          CreateMySQLQueryString(partname) & "," &
                                          CreateMySQLQueryString(partnumberguid) & "," &
                                          gcn & "," &
                                          "'Inventory'," &
                                          acn & "," &
                                          "1,0," &
                                          tcn & "," &
                                          baseprice(0) & "," &
                                          basecost & ")", pstr, False, False)
                            batchline = batchline + 1
                            CountNew = CountNew + 1
                        Else
                            AddToBatchSQL("UPDATE Parts SET Price1 = " & baseprice(0) & ", Cost = " & basecost & ", TaxCodeID = 1, TaxIncluded = 0 WHERE PartID = " & pn, pstr, False, False)

                            batchline = batchline + 1
                            CountExisting = CountExisting + 1
                        End If
                    Else
                        NonValid = NonValid + 1
                    End If
                Else
                    NonValid = NonValid + 1
                End If
            End If

            If (batchline >= 100) And (pstr <> "") Then
                If MySQLExecute(pstr, False, IMPORTTITLE, False) = -1 Then
                    GoTo DoTJMImportError2
                End If
                pstr = ""
                batchline = 0
            End If

            If DateAndTime.Timer - sn >= 1 Then
                OpStatusProgressUpdate(Count, TotalLines, "records")
                sn = DateAndTime.Timer
            End If

        Next

        If batchline > 0 And pstr <> "" Then
            If MySQLExecute(pstr, False, IMPORTTITLE, False) <> -1 Then
                pstr = ""
                batchline = 0
            End If
        End If

DoTJMImportError2:

        EndOp(False)
        WaitOff()
        BusyMsg = ""
        BusyMsg &= ValidCount & " valid records found." & vbCrLf
        BusyMsg &= NonValid & " invalid records found." & vbCrLf
        BusyMsg &= CountNew & " new parts records created." & vbCrLf
        BusyMsg &= CountExisting & " existing parts records updated."
        MyMsgBox(BusyMsg, "Automation", False, "")

    End Sub

    ''' <summary>
    ''' Imports a supplier CSV whose first line must be the header, recognised when its second field
    ''' equals PRODUCT CODE. Data rows need at least 6 fields: field 0 becomes the part name, field
    ''' 1 the part number, field 2 multiplied by 1.1 becomes Cost and field 5 becomes Price1. A
    ''' fixed category and two accounts are resolved first, and statements are sent in batches of
    ''' 100.
    ''' </summary>
    Private Sub DoIronmanImport()

        ' Ironman csv file. Parts are added to the Ironman category as inventory parts
        ' Parts and Cost Of Goods Sold accounts for Ironman are created if missing
        ' TaxCodeID = 1, TaxIncluded = 1

        'PRODUCT CODE,PRODUCT DESCRIPTION,RRP,UNIT QTY,DEALER PRICE,TRADE PRICE

        Dim BusyMsg As String = ""
        Dim Filename, DataIn As String
        Dim TotalLines, validdone As Integer
        Dim NonValid, ValidCount, CountNew, CountExisting As Integer
        Dim Lines() As String
        Dim fields() As String
        Dim gotheads As Boolean
        Dim pstr As String = ""
        Dim i As Integer
        Dim sn As Single
        Dim Count As Integer

        Dim batchline As Integer
        Dim cc As New Dictionary(Of Integer, String)
        Dim partnumberguid As String
        Dim partname As String
        Dim basecost As Decimal
        Dim baseprice(2) As Decimal
        Dim pn As Integer

        Const IMPORTTITLE As String = "Ironman import"
        Dim rs As DataTable = Nothing
        Dim gcn, acn, tcn As Integer

        Filename = FileDLG("Open " & IMPORTTITLE & " file...", "*.csv", "", 1, 9, 1, Me)
        If Filename = "" Then Exit Sub
        If Not InitOp(IMPORTTITLE, False, False, False) Then Exit Sub

        WaitOn()

        OpStatusUpdate("Reading file...", False)
        DataIn = MyReadFile(Filename)
        If DataIn = "" Then
            MyMsgBox("Nothing to import.", "Automation", False, "")
            GoTo DoIronmanError2
        End If
        Lines = Split(DataIn, vbCrLf)

        If IsArray(Lines) Then
            ' Only the first line is checked for the header, so a file with any line before the
            ' header is rejected.
            fields = SplitCSVLineToArray(Lines(LBound(Lines)), True)
            If UBound(fields) >= 5 Then
                If fields(1) = "PRODUCT CODE" Then
                    gotheads = True
                    validdone = LBound(Lines) + 1
                End If
            End If
            If Not gotheads Then
                MyMsgBox("Header record not found.", "Automation", False, "")
                GoTo DoIronmanError2
            End If
        Else
            MyMsgBox("Invalid data file.", "Automation", False, "")
            GoTo DoIronmanError2
        End If
        TotalLines = UBound(Lines) - validdone + 1
        sn = DateAndTime.Timer
        Count = 0

        ' Check whether the Ironman category and accounts exist. If not create them, otherwise retrieve their IDs
        OpStatusUpdate("Initialising...", False)
        Dim OurCategory As String = CreateMySQLQueryString("Ironman")
        If MySQLQuickQuery("Select CategoryID FROM Categories WHERE AppliesTo = 'Parts' AND Category = " & OurCategory, rs, False) Then
            gcn = rs.Rows(0)("CategoryID")
        End If
        If gcn = 0 Then
            If MySQLExecute("INSERT INTO Categories (Category,FullCategory,AppliesTo) VALUES (" & OurCategory & "," & OurCategory & ",'Parts')", False, "", False) = 1 Then
                gcn = MySQLGetLastID()
            End If
        End If
        If MySQLQuickQuery("Select AccountID FROM Accounts WHERE Account = " & OurCategory & " AND AccountTypeID = 8 AND SubOfID = 9", rs, False) Then
            acn = rs.Rows(0)("AccountID")
        End If
        If acn = 0 Then
            If MySQLExecute("INSERT INTO Accounts (Account,FullAccount,AccountTypeID,SubOfID) VALUES (" & OurCategory & "," & CreateMySQLQueryString("Parts - Ironman") & ",8,9)", False, "", False) = 1 Then
                acn = MySQLGetLastID()
            End If
        End If
        If MySQLQuickQuery("Select AccountID FROM Accounts WHERE Account = " & OurCategory & " AND AccountTypeID = 9 AND SubOfID = 12", rs, False) Then
            tcn = rs.Rows(0)("AccountID")
        End If
        If tcn = 0 Then
            If MySQLExecute("INSERT INTO Accounts (Account,FullAccount,AccountTypeID,SubOfID) VALUES (" & OurCategory & "," & CreateMySQLQueryString("Cost Of Goods Sold - Ironman") & ",9,12)", False, "", False) = 1 Then
                tcn = MySQLGetLastID()
            End If
        End If

        If MySQLQuickQuery("Select PartID,PartNumber FROM Parts", rs, False) Then
            For i = 0 To rs.Rows.Count - 1
                cc.TryAdd(rs.Rows(i)("PartID"), rs.Rows(i)("PartNumber"))
            Next
        End If


        OpStatusUpdate("Processing...", False)

        ' Read lines
        For i = validdone To UBound(Lines)

            Count += 1
            fields = SplitCSVLineToArray(Lines(i), True)
            If IsArray(fields) Then
                If UBound(fields) >= 5 Then
                    pn = 0
                    partname = fields(0)
                    partnumberguid = fields(1)
                    If DoCapitalise Then
                        partname = Capitalise(partname, False, False)
                    End If
                    basecost = GetCurrency(fields(2))
                    ' A value of 50.00 in field 2 becomes 55.00, and the product is passed through
                    ' GetCurrency again.
                    basecost = GetCurrency(basecost * 1.1)
                    baseprice(0) = GetCurrency(fields(5))

                    If partnumberguid <> "" And partname <> "" Then
                        ValidCount = ValidCount + 1
                        pn = 0
                        For Each pl In cc
                            If pl.Value = partnumberguid Then
                                pn = pl.Key
                                Exit For
                            End If
                        Next
                        If pn = 0 Then
                            AddToBatchSQL("INSERT INTO Parts (Part,PartNumber,CategoryID,PartType,AccountID,TaxCodeID,TaxIncluded,COGSAccountID,Price1,Cost) " &
                                          "VALUES (" &
                                          CreateMySQLQueryString(partname) & "," &
                                          CreateMySQLQueryString(partnumberguid) & "," &
                                          gcn & "," &
                                          "'Inventory'," &
                                          acn & "," &
                                          "1,1," &
                                          tcn & "," &
                                          baseprice(0) & "," &
                                          basecost & ")", pstr, False, False)
                            batchline = batchline + 1
                            CountNew = CountNew + 1
                        Else
                            AddToBatchSQL("UPDATE Parts SET Price1 = " & baseprice(0) & ", Cost = " & basecost & ", TaxCodeID = 1, TaxIncluded = 1 WHERE PartID = " & pn, pstr, False, False)

                            batchline = batchline + 1
                            CountExisting = CountExisting + 1
                        End If
                    Else
                        NonValid = NonValid + 1
                    End If
                Else
                    NonValid = NonValid + 1
                End If
            End If

            If (batchline >= 100) And (pstr <> "") Then
                If MySQLExecute(pstr, False, IMPORTTITLE, False) = -1 Then
                    GoTo DoIronmanError2
                End If
                pstr = ""
                batchline = 0
            End If

            If DateAndTime.Timer - sn >= 1 Then
                OpStatusProgressUpdate(Count, TotalLines, "records")
                sn = DateAndTime.Timer
            End If

        Next

        If batchline > 0 And pstr <> "" Then
            If MySQLExecute(pstr, False, IMPORTTITLE, False) <> -1 Then
                pstr = ""
                batchline = 0
            End If
        End If

DoIronmanError2:

        EndOp(False)
        WaitOff()
        BusyMsg = ""
        BusyMsg &= ValidCount & " valid records found." & vbCrLf
        BusyMsg &= NonValid & " invalid records found." & vbCrLf
        BusyMsg &= CountNew & " new parts records created." & vbCrLf
        BusyMsg &= CountExisting & " existing parts records updated."
        MyMsgBox(BusyMsg, "Automation", False, "")

    End Sub

    ''' <summary>
    ''' Imports a supplier CSV in which each row's category is built from its first two fields and
    ''' its part number comes from field 3. The header must be within the first three lines. Two
    ''' accounts are resolved up front and categories are looked up or created per row. New parts
    ''' are inserted as Inventory; existing ones get their prices and tax flags updated, plus
    ''' CategoryID when a category was resolved.
    ''' </summary>
    Private Sub DoYokohamaImport()

        ' Yokohama csv file. Parts are added as inventory parts, categories are made from brand and cat
        ' Parts and Cost Of Goods Sold accounts for Yokohama are created if missing
        ' TaxCodeID = 1, TaxIncluded = 1

        'Brand,Cat,YRC Part Code,Description 1,Description 2,,,,,,,,LSI,MSI,ESI,PCR,SUV,TBR,List Price,Cost Price
        'YOKOHAMA - OTR - BIAS,YOKOHAMA - OTR - BIAS,A0004,OTR 306E (2,731R16) E3,OTR-BIAS,,,,,,,,0,0,0,0,0,1896,1424

        Const IMPORTTITLE As String = "Yokohama import"


        Dim BusyMsg As String = ""
        Dim Filename, DataIn As String
        Dim TotalLines, LoopFrom, validdone As Integer
        Dim NonValid, ValidCount, CountNew, CountExisting As Integer
        Dim Lines() As String
        Dim fields() As String
        Dim gotheads As Boolean
        Dim pstr As String = ""
        Dim i As Integer
        Dim sn As Single
        Dim Count As Integer

        Dim c As String
        Dim batchline As Integer
        Dim cc As New Dictionary(Of Integer, String)
        Dim partnumberguid As String
        Dim partname As String
        Dim category As String
        Dim basecost As Decimal
        Dim baseprice(2) As Decimal
        Dim pn As Integer

        Dim rs As DataTable = Nothing
        Dim gcn, acn, tcn As Integer
        Dim prl As New Dictionary(Of Integer, String)

        Filename = FileDLG("Open " & IMPORTTITLE & " file...", "*.csv", "", 1, 9, 1, Me)
        If Filename = "" Then Exit Sub
        If Not InitOp(IMPORTTITLE, False, False, False) Then Exit Sub

        WaitOn()
        OpStatusUpdate("Reading file...", False)
        DataIn = MyReadFile(Filename)

        If DataIn = "" Then
            MyMsgBox("Nothing to import.", "Automation", False, "")
            GoTo DoYokohamaError2
        End If
        Lines = Split(DataIn, vbCrLf)

        If IsArray(Lines) Then
            For LoopFrom = 0 To 2
                fields = SplitCSVLineToArray(Lines(LoopFrom), True)
                If UBound(fields) >= 17 Then
                    If LCase(Strings.Left(fields(0), 3)) = "bra" And LCase(Strings.Left(fields(1), 3)) = "cat" And LCase(Strings.Left(fields(2), 3)) = "yrc" Then
                        gotheads = True
                        validdone = LoopFrom + 1
                        Exit For
                    End If
                End If
            Next

            If Not gotheads Then
                MyMsgBox("Header record not found.", "Automation", False, "")
                GoTo DoYokohamaError2
            End If
        Else
            MyMsgBox("Invalid data file.", "Automation", False, "")
            GoTo DoYokohamaError2
        End If
        TotalLines = UBound(Lines) - validdone + 1
        sn = DateAndTime.Timer
        Count = 0

        ' Check whether the Yokohama accounts exist. If not create them, otherwise retrieve their IDs
        OpStatusUpdate("Initialising...", False)
        Dim OurCategory As String = CreateMySQLQueryString("Yokohama")
        c = "Select AccountID FROM Accounts WHERE Account = " & OurCategory & " AND AccountTypeID = 8 AND SubOfID = 9"
        If MySQLQuickQuery(c, rs, False) Then
            acn = rs.Rows(0)("AccountID")
        End If
        If acn = 0 Then
            c = "INSERT INTO Accounts (Account,FullAccount,AccountTypeID,SubOfID) VALUES (" & OurCategory & "," & CreateMySQLQueryString("Parts - Yokohama") & ",8,9)"
            If MySQLExecute(c, False, "", False) = 1 Then
                acn = MySQLGetLastID()
            End If
        End If
        c = "Select AccountID FROM Accounts WHERE Account = " & OurCategory & " AND AccountTypeID = 9 AND SubOfID = 12"
        If MySQLQuickQuery(c, rs, False) Then
            tcn = rs.Rows(0)("AccountID")
        End If
        If tcn = 0 Then
            c = "INSERT INTO Accounts (Account,FullAccount,AccountTypeID,SubOfID) VALUES (" & OurCategory & "," & CreateMySQLQueryString("Cost Of Goods Sold - Yokohama") & ",9,12)"
            If MySQLExecute(c, False, "", False) = 1 Then
                tcn = MySQLGetLastID()
            End If
        End If


        c = "Select CategoryID,Category from Categories WHERE AppliesTo = 'Parts' ORDER BY CategoryID"
        If MySQLQuickQuery(c, rs, False) Then
            For i = 0 To rs.Rows.Count - 1
                prl.TryAdd(rs.Rows(i)("CategoryID"), rs.Rows(i)("Category"))
            Next
        End If

        c = "Select PartID,PartNumber FROM Parts"
        If MySQLQuickQuery(c, rs, False) Then
            For i = 0 To rs.Rows.Count - 1
                cc.TryAdd(rs.Rows(i)("PartID"), rs.Rows(i)("PartNumber"))
            Next
        End If

        OpStatusUpdate("Processing...", False)

        ' Read lines
        For i = validdone To UBound(Lines)
            Count += 1
            fields = SplitCSVLineToArray(Lines(i), True)
            If IsArray(fields) Then
                If UBound(fields) >= 17 Then
                    pn = 0
                    gcn = 0
                    ' Trim runs after the join with a space, so an empty second field gives just
                    ' the first, for example "X" and "" give "X".
                    partnumberguid = Trim(fields(0) & " " & fields(1))   ' Brand and cat form the category name
                    partname = Trim(fields(4))   ' Description 2 is part
                    category = Trim(fields(3))  ' Description 1 is part number
                    ' Field 16 goes to Price1 and field 17 goes to Cost.
                    baseprice(0) = GetCurrency(fields(16))
                    basecost = GetCurrency(fields(17))
                    If DoCapitalise Then
                        partname = Capitalise(partname, False, False)
                    End If

                    If category <> "" And partname <> "" Then
                        ValidCount = ValidCount + 1
                        pn = 0
                        gcn = 0
                        For Each pl In cc
                            If pl.Value = category Then
                                pn = pl.Key
                                Exit For
                            End If
                        Next
                        For Each gn In prl
                            If gn.Value = partnumberguid Then
                                gcn = gn.Key
                                Exit For
                            End If
                        Next
                        ' An unknown category name is inserted at once so its ID can go into the
                        ' part row, then cached so later rows with the same name reuse it.
                        If gcn = 0 And partnumberguid <> "" Then
                            c = "INSERT INTO Categories (Category,FullCategory,AppliesTo) VALUES (" & CreateMySQLQueryString(partnumberguid) & "," & CreateMySQLQueryString(partnumberguid) & ",'Parts')"
                            If MySQLExecute(c, False, "", False) = 1 Then
                                gcn = MySQLGetLastID()
                            End If
                            If gcn <> 0 Then prl.TryAdd(gcn, partnumberguid)
                        End If
                        If pn = 0 Then
                            c = "INSERT INTO Parts (Part,PartNumber,CategoryID,PartType,AccountID,TaxCodeID,TaxIncluded,COGSAccountID,Price1,Cost) " &
                                          "VALUES (" & CreateMySQLQueryString(partname) & "," & CreateMySQLQueryString(category) & "," & gcn & "," &
                                          "'Inventory'," & acn & "," & "1,1," & tcn & "," & baseprice(0) & "," & basecost & ")"

                            AddToBatchSQL(c, pstr, False, False)

                            batchline = batchline + 1
                            CountNew = CountNew + 1
                        Else
                            c = "UPDATE Parts SET Price1 = " & baseprice(0) & ", Cost = " & basecost & ", TaxCodeID = 1, TaxIncluded = 1"
                            ' An existing part is moved to the row's category only when one was
                            ' found or created.
                            If gcn <> 0 Then c &= ", CategoryID = " & gcn
                            c &= " WHERE PartID = " & pn
                            AddToBatchSQL(c, pstr, False, False)

                            batchline = batchline + 1
                            CountExisting = CountExisting + 1
                        End If

                    Else
                        NonValid = NonValid + 1
                    End If
                Else
                    NonValid = NonValid + 1
                End If
            End If

            If (batchline >= 100) And (pstr <> "") Then
                If MySQLExecute(pstr, False, IMPORTTITLE, False) = -1 Then
                    GoTo DoYokohamaError2
                End If
                pstr = ""
                batchline = 0
            End If

            If DateAndTime.Timer - sn >= 1 Then
                OpStatusProgressUpdate(Count, TotalLines, "records")
                sn = DateAndTime.Timer
            End If

        Next

        If batchline > 0 And pstr <> "" Then
            If MySQLExecute(pstr, False, IMPORTTITLE, False) <> -1 Then
                pstr = ""
                batchline = 0
            End If
        End If

DoYokohamaError2:

        EndOp(False)
        WaitOff()
        BusyMsg = ""
        BusyMsg &= ValidCount & " valid records found." & vbCrLf
        BusyMsg &= NonValid & " invalid records found." & vbCrLf
        BusyMsg &= CountNew & " new parts records created." & vbCrLf
        BusyMsg &= CountExisting & " existing parts records updated."
        MyMsgBox(BusyMsg, "Automation", False, "")

    End Sub

    Private Sub ApplyCat_CheckedChanged(sender As Object, e As EventArgs) Handles ApplyCat.CheckedChanged

    End Sub

    ''' <summary>
    ''' First step of a two-step assignment. The category list answers to MyEvent, which stores the
    ''' choice and then opens the parts list.
    ''' </summary>
    Private Sub AssignBut_Click(sender As Object, e As EventArgs) Handles AssignBut.Click

        Action = "Assign Category"
        DoPicklist(PickMode.PM_Categories, False, "AppliesTo = 'Parts'", FormID, 0, "", 0, False, False, False, Nothing)

    End Sub

    Private Sub ChooseCatBut_Click(sender As Object, e As EventArgs) Handles ChooseCatBut.Click

        Action = "Choose Category"
        ' Unlike Assign Category, the result only fills the filter boxes used by CreateClick.
        DoPicklist(PickMode.PM_Categories, False, "AppliesTo = 'Parts'", FormID, GetInteger(CategoryID.Text), "", 0, False, False, False, Nothing)

    End Sub

    Private Sub ConvertBuyBut_Click(sender As Object, e As EventArgs) Handles ConvertBuyBut.Click

        Action = "Convert to Buy-In"
        ' Action is set before the multi-select parts list opens, because MyEvent chooses what to
        ' do with the returned parts from Action alone.
        DoPicklist(PickMode.PM_Parts, True, "", FormID, 0, "", 0, False, False, False, Nothing)

    End Sub

    Private Sub ConvertInvBut_Click(sender As Object, e As EventArgs) Handles ConvertInvBut.Click

        Action = "Convert to Inventory"
        DoPicklist(PickMode.PM_Parts, True, "", FormID, 0, "", 0, False, False, False, Nothing)

    End Sub

    Private Sub AssignLocBut_Click(sender As Object, e As EventArgs) Handles AssignLocBut.Click

        Action = "Assign Location"
        ' First step of location assignment. MyEvent stores the chosen location and then opens the
        ' parts list.
        DoPicklist(PickMode.PM_Locations, False, "", FormID, 0, "", 0, False, False, False, Nothing)

    End Sub

    Private Sub CreateBut_Click(sender As Object, e As EventArgs) Handles CreateBut.Click
        If FormReady Then
            FormIsBusy(True)
            ' CreateClick runs between the two FormIsBusy calls, so the buttons stay disabled for
            ' the whole delete and convert pass.
            CreateClick()
            FormIsBusy(False)
        End If
    End Sub

    Private Sub DeleteBut_Click(sender As Object, e As EventArgs) Handles DeleteBut.Click

        Action = "Delete"
        ' The delete confirmation and the reference checks happen in MyEvent once the selected
        ' parts come back.
        DoPicklist(PickMode.PM_Parts, True, "", FormID, 0, "", 0, False, False, False, Nothing)

    End Sub

    Private Sub DownloadBut_Click(sender As Object, e As EventArgs) Handles DownloadBut.Click
        If FormReady Then
            FormIsBusy(True)
            DownloadClick()
            FormIsBusy(False)
        End If
    End Sub

    Private Sub ExportBut_Click(sender As Object, e As EventArgs) Handles ExportBut.Click
        If FormReady Then
            FormIsBusy(True)
            ExportClick()
            FormIsBusy(False)
        End If
    End Sub

    Private Sub ImportBut_Click(sender As Object, e As EventArgs) Handles ImportBut.Click
        If FormReady Then
            FormIsBusy(True)
            ImportClick()
            FormIsBusy(False)
        End If
    End Sub

    Private Sub RemoveBut_Click(sender As Object, e As EventArgs) Handles RemoveBut.Click

        Action = "Hide Parts"
        ' The Hide Parts action only hides catalog parts, or parts with zero quantity and value,
        ' when MyEvent processes the selection.
        DoPicklist(PickMode.PM_Parts, True, "", FormID, 0, "", 0, False, False, False, Nothing)

    End Sub

    ''' <summary>
    ''' Runs the supplier import named in SpecialCombo. Text that matches no case does nothing, and
    ''' the form is unlocked afterwards either way.
    ''' </summary>
    Private Sub SpecialBut_Click(sender As Object, e As EventArgs) Handles SpecialBut.Click
        If FormReady Then
            FormIsBusy(True)
            If SpecialCombo.SelectedIndex <> -1 Then
                Select Case SpecialCombo.Text
                    Case "ARB parts import"
                        DoARBImport()
                    Case "Suzuki parts import"
                        DoSuzukiImport()
                    Case "TJM parts import"
                        DoTJMImport()
                    Case "Ironman import"
                        DoIronmanImport()
                    Case "Yokohama import"
                        DoYokohamaImport()
                End Select
            End If
            FormIsBusy(False)
        End If
    End Sub

End Class
