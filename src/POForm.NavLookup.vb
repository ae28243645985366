' Gathers the purchase-order grid rows and the site login into one posted form, sends it to the
' order portal to get a NavID, and opens the system browser on that session. It then polls the
' portal for the session's status and fetches the result once the status reports completion. The
' result goes to ProcessNavQuote. Every exit, whether success, failure or user cancel, passes
' through the Cancellation label, which closes the remote session if a NavID was obtained. One
' tries counter limits retries across the polling and retrieval phases.
Partial Public Class POForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' The waits are awaited so the caller regains control while the portal is polled. The steps
    ''' must run in order: post, launch, poll, retrieve, process, close.
    ''' </summary>
    Private Async Function DoNav_() As Task

        ' Dictionary.Add throws on a duplicate key, so each key plus its bracketed index may be
        ' added only once.
        Dim pairs As Dictionary(Of String, String) = New Dictionary(Of String, String)
        Dim i As Integer, id As String = ""

        Dim response As String, state As Integer, msg As String
        ' navid stays 0 until the portal returns a valid ID, and the cleanup at Cancellation
        ' checks it to decide whether a session exists to close.
        Dim navid As Integer = 0

        Dim dt As DataTable = Nothing

        Const PART_NUM_STR = "NEW_ITEM-CUST_FIELD13"
        Const QUANT_STR = "NEW_ITEM-QUANTITY"
        Const PRICE_STR = "NEW_ITEM-PRICE"
        Const DATA_ID_STR = "NEW_ITEM-CUST_FIELD12"
        Const EXPEDITE_STR = "NEW_ITEM-CUST_FIELD11"
        Const PROD_FIELD_1_STR = "NEW_ITEM-EXT_PRODUCT_ID"
        Const PROD_FIELD_2_STR = "NEW_ITEM-CUST_FIELD2"
        Const PROD_FIELD_3_STR = "NEW_ITEM-CUST_FIELD3"
        Const PROD_FIELD_4_STR = "NEW_ITEM-CUST_FIELD4"
        Const PROD_FIELD_5_STR = "NEW_ITEM-CUST_FIELD5"
        Const REPCO_STR = "(Repco)"

        Const EXPEDITE_VAL = "Ex"

        Const ORDER_STR_2 = "Automation"
        Const ORDER_STR_3 = "2"

        Const SITE_CODE_STR = "NEW_ITEM-CUST_FIELD1"
        Const USERNAME_STR = "Username"
        Const PASSWORD_STR = "Password"
        Const RETURN_URL_STR = "HOOK_URL"

        ' The status poll waits this many seconds each pass, and the retrieval loop waits a fifth
        ' of it, which is 1 second.
        Const TIMEOUT_SECS = 5

        navid = 0

        id = "https://www.orderportal.example/client/nav1.php"

        ' The header fields use index [1], the same slot number as the first item.
        pairs.Add(SITE_CODE_STR & "[1]", GetNavSitecode())
        pairs.Add(USERNAME_STR, GetNavUsername())
        pairs.Add(PASSWORD_STR, GetNavPassword())

        pairs.Add(RETURN_URL_STR, "https://www.orderportal.example/client/nav3.php")

        pairs.Add(PROD_FIELD_2_STR & "[1]", ORDER_STR_2)
        pairs.Add(PROD_FIELD_3_STR & "[1]", ORDER_STR_3)
        pairs.Add(PROD_FIELD_4_STR & "[1]", "po submit")
        pairs.Add(PROD_FIELD_5_STR & "[1]", PORef.Text)
        pairs.Add(EXPEDITE_STR & "[1]", EXPEDITE_VAL)

        ' index counts only rows whose part has a non-empty SKU, so item numbers stay contiguous.
        ' For example, if grid rows 0 and 2 have SKUs and row 1 has none, they become items [1]
        ' and [2].
        Dim index As Integer = 0

        Dim partID As Integer, quantity As Double, price As Decimal, part As String

        For i = 0 To POGrid.Rows.Count - 1

            partID = GetInteger(POGrid.Cells(i, "_PartID").Value)

            quantity = GetDouble(POGrid.Cells(i, "Quantity").Value)
            price = GetCurrency(POGrid.Cells(i, "Rate").Value)

            ' assume that this PartID exists as this should always be the case
            If MySQLQuickQuery("Select SKU,PartNumber FROM Parts WHERE PartID = " & partID, dt, False) Then

                ' Rows(0) expects the query to have returned at least one row for this PartID.
                With dt.Rows(0)
                    If .Item("SKU") <> "" Then

                        index = index + 1

                        ' remove "(Repco)" from the end of the part number
                        part = CStr(.Item("PartNumber"))
                        ' The suffix constant is 7 characters long, so a 13-character part number
                        ' ending in it is cut to its first 6 characters.
                        If Strings.Right(part, 7) = REPCO_STR Then
                            part = Strings.Left(part, Len(part) - 7)
                        End If

                        pairs.Add(PROD_FIELD_1_STR & "[" & index & "]", CStr(.Item("SKU")))
                        pairs.Add(PART_NUM_STR & "[" & index & "]", part)
                        pairs.Add(QUANT_STR & "[" & index & "]", CStr(quantity))
                        pairs.Add(PRICE_STR & "[" & index & "]", Format(price, "0.00"))
                        ' The data ID is the zero-based grid row, not the item index, so skipped
                        ' rows leave gaps in these values.
                        pairs.Add(DATA_ID_STR & "[" & index & "]", CStr(i))
                    End If
                End With

            End If

            ' The DataTable is cleaned up for every row, including rows whose query failed.
            CleanupDT(dt)

        Next

        ' Send item pairs to the server and retrieve NavID for this process
        response = MyPostURL(id, pairs)

        ' The response must be numeric and pass ValidID. Otherwise the raw response text appears
        ' in the message and no session is closed, because navid is still 0.
        If Not IsNumeric(response) Or Not ValidID(GetInteger(response)) Then
            MyMsgBox("Unable to initialise " & GetNavType() & ".", response, False, "")
            GoTo Cancellation
        Else
            navid = GetInteger(response)
        End If

        ' Launch the system's web browser to open the web form.
        OpStatusUpdate("Launching " & GetNavType() & "...", False)

        id = "https://www.orderportal.example/client/nav2.php?NavID=" & navid & "&NavType=" & GetNavType()

        OpTop(False)
        LaunchURL(id)

        ' A non-numeric reply, state -1 and any unknown state all add to this one counter. State 1
        ' does not reset it, so five failures in total cancel the operation, even if they are not
        ' consecutive.
        Dim tries As Integer = 0

        Do

            ' Sleep as we shouldn't ping the server straight away.
            OpStatusUpdate("Waiting for " & GetNavType() & " response...", True)
            Await WaitAndCheckForCancel(TIMEOUT_SECS)
            If IsOpCancelled() Then GoTo Cancellation

            id = "https://www.orderportal.example/client/nav4.php?NavID=" & navid & "&NavType=" & GetNavType()

            response = MyGetURL(id)

            ' Parse the response string

            If Not IsNumeric(response) Then
                tries = tries + 1
                If tries >= 5 Then
                    msg = "Unable to receive " & GetNavType() & " response."
                    MyMsgBox("The " & GetNavType() & " link was unsuccessful." & vbCrLf & vbCrLf & msg & vbCrLf & vbCrLf & response, msg, False, "")
                    GoTo Cancellation
                End If
            Else

                state = GetInteger(response)

                ' 1 means keep polling, -1 is a counted failure, 3 means the result is ready, and
                ' any other value counts as invalid.
                Select Case state
                    Case 1
                        ' Response still processing.
                    Case -1
                        tries = tries + 1
                        If tries >= 5 Then
                            MyMsgBox("The " & GetNavType() & " link was unsuccessful." & vbCrLf & vbCrLf &
                                    "Unable to obtain " & GetNavType() & " status.", "Automation", False, "")
                            GoTo Cancellation
                        End If
                    Case 3
                        ' Response completed.
                        tries = 0

                        Do
                            OpStatusUpdate("Retreiving " & GetNavType() & " response...", False)
                            Await WaitAndCheckForCancel(TIMEOUT_SECS / 5)
                            If IsOpCancelled() Then GoTo Cancellation

                            id = "https://www.orderportal.example/client/nav5.php?NavID=" & navid & "&NavType=" & GetNavType()
                            response = MyGetURL(id)

                            ' Only a reply starting with "error" in any letter case is retried.
                            ' Any other text ends the loop, and response then holds the result.
                            If LCase(Strings.Left(response, 5)) = "error" Then
                                ' "Error..." text is used to indicate failure at this end
                                tries = tries + 1
                                If tries >= 5 Then
                                    MyMsgBox("The " & GetNavType() & " link was unsuccessful." & vbCrLf & vbCrLf &
                                            "An error occurred while retrieving the " & GetNavType() & " response." & vbCrLf & vbCrLf & response, "Automation", False, "")
                                    GoTo Cancellation
                                Else
                                    Continue Do
                                End If
                            End If

                            Exit Do
                        Loop

                        ' This is the only normal way out of the polling loop.
                        Exit Do

                    Case Else
                        tries = tries + 1
                        If tries >= 5 Then
                            MyMsgBox("The " & GetNavType() & " link was unsuccessful." & vbCrLf & vbCrLf &
                                    "Invalid " & GetNavType() & " status obtained: " & state, "Automation", False, "")
                            GoTo Cancellation
                        End If
                End Select

            End If

        Loop

        ' Finally process the response
        OpStatusUpdate("Processing " & GetNavType() & " response...", False)

        ' A processing exception is reported and the operation is marked cancelled before the jump
        ' to cleanup.
        Try
            ProcessNavQuote(response)
        Catch ex As Exception
            HandleException(ex, "while processing " & GetNavType() & " response", "", NameOf(DoNav_))
            OperationCancel(False)
            GoTo Cancellation
        End Try

' Success falls through to this label, and every failure jumps here.
Cancellation:
        OpStatusUpdate("Finishing...", False)

        ' The portal's reply to the close request is not checked.
        If ValidID(navid) Then
            id = "https://www.orderportal.example/client/nav6.php?NavID=" & navid & "&NavType=" & GetNavType()
            response = MyGetURL(id)
        End If

        ' Notification of cancellation message
        If IsOpCancelled() Then MyMsgBox(GetNavType() & " link cancelled.", "Automation", False, "")

        Return

    End Function

End Class
