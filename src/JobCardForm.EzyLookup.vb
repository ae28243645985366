' Sends the job card's vehicle and customer details to the EzyParts web service, waits for the
' finished quote, and turns each quoted part into a Parts row before placing those parts on the
' job card. A single vehicle inquiry returns a request ID, which a loop then polls with until the
' service reports OK or an error code other than "1". The final XML is saved to a file, reloaded,
' and read into the EzyParts collection after EzyPartsInit and EzyCheckNode have run. Each entry
' is matched by SKU, then by part number, and is either updated or inserted with its PartID
' recorded. The second loop uses those IDs to add the parts under one service line, and JobFigures
' runs last.
Imports System.IO
Imports MySql.Data.MySqlClient
Imports Stimulsoft.Base.Drawing
Imports Stimulsoft.Report
Imports Stimulsoft.Report.Components
Imports Stimulsoft.Report.Dictionary
Imports Stimulsoft.Report.Export
Imports Syncfusion.Windows.Forms
Imports Automation.Glob

Partial Public Class JobCardForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' Every failure path (link error, bad XML, no parts) shows a message box and leaves the
    ''' function normally without raising. Only the wait between polls is awaited; the posts through
    ''' MyPostURL are called directly.
    ''' </summary>
    Private Async Function DoEzy_() As Task
        Dim thePostData As Dictionary(Of String, String)
        Dim theResponse As String
        Dim theRequestStatus As String
        Const theServiceName As String = "InquireVehicleDetailsRequestB"
        Dim theRequestID As Integer = 0
        Dim theErrorCode As String
        Dim theErrorReason As String
        Dim s As String
        Dim x As Integer
        ' c first counts existing parts that were updated and is later reused to hold the service
        ' ID. sx first counts created parts and is later reused for a service row index.
        Dim c As Integer
        Dim sx As Integer

        thePostData = New Dictionary(Of String, String)

        s = "http://" & EzyServer & "/OconneX/webserviceOCX.asmx/" & theServiceName
        thePostData.Clear()
        thePostData.Add("AccessCode", "YOUR_EZYPARTS_ACCESS_CODE")
        thePostData.Add("UniqueID", EzySitecode)
        thePostData.Add("TerminalID", EzyTerminalID)
        thePostData.Add("VehicleParameter0", "0")
        ' Strings.Left caps each field at the service's length, so a 20-character VIN is sent as
        ' its first 17 characters.
        thePostData.Add("VehicleParameter1", RemoveSpaces(Registration.Text))
        thePostData.Add("VehicleParameter2", Strings.Left(VINNumber.Text, 17))
        thePostData.Add("VehicleParameter3", Strings.Left(Make.Text, 30))
        thePostData.Add("VehicleParameter4", Strings.Left(Model.Text, 30))
        thePostData.Add("VehicleParameter5", "")
        Dim theYear As String = Year.Text
        ' A non-numeric year such as "2010s" is sent as an empty string rather than rejected.
        If Not IsNumeric(theYear) Then theYear = ""
        thePostData.Add("VehicleParameter6", theYear)
        thePostData.Add("VehicleParameter7", "")
        thePostData.Add("VehicleParameter8", Strings.Left(EngineType.Text, 150))
        thePostData.Add("VehicleParameter9", "")
        thePostData.Add("VehicleParameter10", Strings.Left(Series.Text, 30))
        thePostData.Add("VehicleParameter11", "")
        thePostData.Add("VehicleParameter12", "1") 'max number of quotes)

        ' Name and company are joined with a space and then trimmed, so a blank company leaves no
        ' trailing space before the 45-character cap.
        thePostData.Add("CustomerParameter0", Strings.Left(Trim$(FirstName.Text & " " & ClientCompany.Text), 45))
        thePostData.Add("CustomerParameter1", Strings.Left(Trim$(Flatten(Address.Text)), 60))
        thePostData.Add("CustomerParameter2", Strings.Left(Suburb.Text, 45))

        theResponse = MyPostURL(s, thePostData)

        theRequestStatus = ExtractXMLElement(theResponse, "RequestStatus")
        theRequestID = GetInteger(ExtractXMLElement(theResponse, "RequestID"))
        theErrorCode = ExtractXMLElement(theResponse, "ErrorCode")
        theErrorReason = ExtractXMLElement(theResponse, "ErrorReason")


        ' The link fails if the status is anything but OK, or if it is OK but the request ID does
        ' not pass ValidID.
        If theRequestStatus <> "OK" Or Not ValidID(theRequestID) Then
            s = "EzyParts link failed."
            If theRequestStatus <> "" Then s &= vbCrLf & "Status: " & theRequestStatus
            If theErrorCode <> "" Then s &= vbCrLf & "Error code: " & theErrorCode
            If theErrorReason <> "" Then s &= vbCrLf & "Error message: " & theErrorReason
            ' The raw response is shown only when no error detail was parsed and it is under 250
            ' characters, which keeps the message box readable.
            If theErrorCode = "" And theErrorReason = "" And Len(theResponse) < 250 Then s &= vbCrLf & theResponse
            MyMsgBox(s, "EzyParts", False, "")
            Exit Function
        End If

        ' Polling has no count limit; it ends only on an OK status, on any error code other than
        ' "1" (including an empty one), or through WaitAndCheckForCancel.
        Do
            OpStatusUpdate("Waiting for EzyParts response (switch to EzyParts to finalise the link)...", True)
            Await WaitAndCheckForCancel(5)

            s = "http://" & EzyServer & "/OconneX/webserviceOCX.asmx/InquireQuoteDetailsRequest"
            thePostData.Clear()
            thePostData.Add("AccessCode", "YOUR_EZYPARTS_ACCESS_CODE")
            thePostData.Add("UniqueID", EzySitecode)
            thePostData.Add("TerminalID", EzyTerminalID)
            thePostData.Add("RequestID", CStr(theRequestID))
            theResponse = MyPostURL(s, thePostData)

            theRequestStatus = ExtractXMLElement(theResponse, "RequestStatus")
            theErrorCode = ExtractXMLElement(theResponse, "ErrorCode")
            theErrorReason = ExtractXMLElement(theResponse, "ErrorReason")

            ' On OK, theResponse holds the quote XML that the rest of the method parses.
            If theRequestStatus = "OK" Then Exit Do
            If theErrorCode <> "1" Then
                s = "EzyParts link failed."
                If theRequestStatus <> "" Then s &= vbCrLf & "Status: " & theRequestStatus
                If theErrorCode <> "" Then s &= vbCrLf & "Error code: " & theErrorCode
                If theErrorReason <> "" Then s &= vbCrLf & "Error message: " & theErrorReason
                If theErrorCode = "" And theErrorReason = "" And Len(theResponse) < 250 Then s &= vbCrLf & theResponse
                MyMsgBox(s, "EzyParts", False, "")
                Exit Function
            End If
        Loop

        ' The response is written to ezyparts.xml under AppDotPath and then loaded back from that
        ' path, so the parse reads the file rather than the string.
        s = Path.Combine(AppDotPath, "ezyparts.xml")
        MyWriteFile(s, theResponse, False)

        Dim doc As New Xml.XmlDocument
        Try
            doc.Load(s)
        Catch ex As Xml.XmlException
            HandleException(ex, "while processing XML", "", "DoEzy_")
            Exit Function
        End Try

        ' EzyPartsInit runs before the tree walk, and EzyParts is read only after both calls have
        ' finished.
        EzyPartsInit()

        EzyCheckNode(doc.ChildNodes)

        If EzyParts.Count = 0 Then
            MyMsgBox("No part details returned from EzyParts.", "EzyParts", False, "")
            Exit Function
        End If

        Dim a As Integer
        Dim dt As DataTable = Nothing

        OpStatusUpdate("Processing EzyParts response...", False)
        For x = 0 To EzyParts.Count - 1
            OpSpecialStatusUpdate("Processing item " & x & " of " & EzyParts.Count)
            a = 0

            ' Items lacking either a SKU or a part number are skipped here: no lookup, no insert,
            ' and no PartID is assigned in this loop.
            If EzyParts(x).SKU <> "" And EzyParts(x).PartNumber <> "" Then
                OpSpecialStatusUpdate("SKU = " & EzyParts(x).SKU & ", PartNumber = " & EzyParts(x).PartNumber)
                ' theRequestStatus is reused here as the SQL text buffer.
                theRequestStatus = "SELECT PartID FROM Parts WHERE SKU = " & CreateMySQLQueryString(EzyParts(x).SKU)
                OpSpecialStatusUpdate("About to look for SKU match: " & theRequestStatus)
                ' When several rows match, the PartID of the first returned row is used.
                If MySQLQuickQuery(theRequestStatus, dt, False) Then
                    OpSpecialStatusUpdate("SKU match found")
                    a = dt.Rows(0)("PartID")
                Else
                    OpSpecialStatusUpdate("SKU match NOT found")
                End If
                CleanupDT(dt)

                ' The part-number lookup runs only when the SKU search found nothing.
                If a = 0 Then
                    theRequestStatus = "SELECT PartID FROM Parts WHERE PartNumber = " & CreateMySQLQueryString(EzyParts(x).PartNumber)
                    OpSpecialStatusUpdate("About to look for partnumber match: " & theRequestStatus)
                    If MySQLQuickQuery(theRequestStatus, dt, False) Then
                        OpSpecialStatusUpdate("Partnumber match found")
                        a = dt.Rows(0)("PartID")
                    Else
                        OpSpecialStatusUpdate("Partnumber match NOT found")
                    End If
                    CleanupDT(dt)
                End If

                Dim mrs As New MyRSClass

                If ValidID(a) Then
                    OpSpecialStatusUpdate("Part has been found: PartID = " & CStr(a))
                    If mrs.DoQuery("Select * FROM Parts WHERE PartID = " & CStr(a), "Parts", "PartID", False, True, False) Then
                        EzyParts(x).PartID = a
                        OpSpecialStatusUpdate("About to edit")
                        mrs.Edit()
                        OpSpecialStatusUpdate("Editing")
                        mrs("Part") = EzyParts(x).Part
                        mrs("PartNumber") = EzyParts(x).PartNumber
                        mrs("SKU") = EzyParts(x).SKU
                        mrs("PartType") = "Inventory"
                        ' A blank barcode or a zero category leaves the stored value unchanged
                        ' instead of clearing it.
                        If EzyParts(x).Barcode <> "" Then mrs("Barcode") = EzyParts(x).Barcode
                        If EzyParts(x).CategoryID <> 0 Then mrs("CategoryID") = EzyParts(x).CategoryID
                        ' The row's own TaxIncluded flag is kept. Tax-inclusive parts take the
                        ' supplier's inclusive price as is, while tax-exclusive parts get that
                        ' price reduced by CalcTaxAmt at rate 0.1.
                        If GetBoolean(mrs.DT.Rows(0)("TaxIncluded")) Then
                            mrs("Price1") = EzyParts(x).PriceInc
                        Else
                            mrs("Price1") = EzyParts(x).PriceInc - CalcTaxAmt(EzyParts(x).PriceInc, 0.1)
                        End If

                        OpSpecialStatusUpdate("About to update")
                        If mrs.Update(False, "n/a") Then
                            OpSpecialStatusUpdate("Updated")

                            'Move duplicates out of the way
                            theRequestStatus = "UPDATE Parts" &
                                " SET PartNumber = " & CreateMySQLQueryString(EzyParts(x).PartNumber & "(old)") & ",Hidden = True" &
                                " WHERE PartNumber = " & CreateMySQLQueryString(EzyParts(x).PartNumber) &
                                " AND PartID <> " & CStr(EzyParts(x).PartID)
                            OpSpecialStatusUpdate("About to remove duplicates: " & theRequestStatus)
                            ' For example, updating part 42 with number ABC1 renames every other
                            ' ABC1 row to ABC1(old) and hides it, so later part-number lookups
                            ' find only row 42.
                            MySQLExecute(theRequestStatus, False, "", False)
                            OpSpecialStatusUpdate("Duplicates removed")

                            c += 1
                        Else
                            OpSpecialStatusUpdate("FAILED to update")
                        End If
                    Else
                        OpSpecialStatusUpdate("FAILED to get part record")
                    End If
                Else
                    OpSpecialStatusUpdate("No match found, creating part")
                    ' Passing the table name alone opens a Parts recordset that is used only to
                    ' append a new row.
                    If mrs.DoQuery("Parts", "Parts", "PartID", False, True, False) Then
                        mrs.AddNew()
                        OpSpecialStatusUpdate("Added new")
                        ' New parts get the default parts and COGS accounts and tax code 1. They
                        ' are flagged TaxIncluded, so PriceInc is stored unchanged.
                        mrs("AccountID") = Acc_Parts
                        mrs("TaxCodeID") = 1
                        mrs("COGSAccountID") = Acc_COGS

                        mrs("PartNumber") = EzyParts(x).PartNumber
                        mrs("Part") = EzyParts(x).Part
                        mrs("PartType") = "Inventory"
                        mrs("SKU") = EzyParts(x).SKU
                        mrs("Barcode") = EzyParts(x).Barcode
                        mrs("Price1") = EzyParts(x).PriceInc
                        mrs("TaxIncluded") = True
                        mrs("CategoryID") = EzyParts(x).CategoryID

                        OpSpecialStatusUpdate("About to update")
                        If mrs.Update(False, "n/a") Then
                            OpSpecialStatusUpdate("Updated. PartID = " & CStr(mrs.ID))
                            ' mrs.ID is read after Update so the new key can be used when the
                            ' parts are added to the job card.
                            EzyParts(x).PartID = mrs.ID

                            sx += 1
                        Else
                            OpSpecialStatusUpdate("FAILED to update")
                        End If
                    Else
                        OpSpecialStatusUpdate("FAILED to create recordset")
                    End If
                End If
                CleanupMyRS(mrs)
            End If

            OpStatusProgressUpdate(x, EzyParts.Count, "records")
            OpSpecialStatusUpdate("Finished processing item " & x & " of " & EzyParts.Count)
        Next x

        'Part lookups and or creations completed, time to build the job card

        OpStatusUpdate("Checking service...", False)
        SetCurrentService()
        c = CurrentSID

        ' An invalid current service, or the discount or dynamic service, is replaced by the
        ' labour service as the parent for the parts.
        If Not ValidID(c) Or c = DiscountServiceID Or c = DynamicServiceID Then c = LabourServiceID
        ' The service line is added only when FindSidPid finds no existing line for it (part ID
        ' 0).
        If FindSidPid(c, 0) = -1 Then
            AddServiceToJobCard(c, -1, False, 0, True)
        End If
        sx = FindSidPid(c, 0)

        OpStatusUpdate("Adding parts to job card...", False)
        For x = 0 To EzyParts.Count - 1
            If ValidID(EzyParts(x).PartID) Then
                ' Parts already under this service are skipped, so running the lookup again does
                ' not duplicate lines. The quantity comes from the EzyParts entry.
                If FindSidPid(c, EzyParts(x).PartID) = -1 Then 'part not already on jobcard
                    AddPartToJobCard(c, EzyParts(x).PartID, EzyParts(x).Qty, False, 0, False, True)
                End If
            End If
            OpStatusProgressUpdate(x, EzyParts.Count, "records")
        Next x

        ' JobFigures is called once, after every part has been added.
        JobFigures()

    End Function

End Class
