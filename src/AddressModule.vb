''' <summary>
''' Looks up addresses through a web address service for any form that has Address, Suburb, State
''' and PostCode controls, or their Billing-prefixed counterparts. LookupAddress reads those
''' controls, asks for matches and shows them in a temporary list box with a drop shadow beside the
''' cursor, storing in the list box's Tag whether the billing set was used. Double-clicking a
''' suggestion hands it to PlaceAddress, which asks the service to split it into parts and writes
''' them back into the same four controls. Losing focus removes the list box and its shadow from the
''' form. Both public entry points use a static flag so that a call made while another is still
''' running returns at once.
''' </summary>
Module AddressModule

    Const AAPIKey As String = "YOUR_ADDRESSIFY_API_KEY"

    Public Sub LookupAddress(F As Form, Optional UseBilling As Boolean = False)

        ' Static keeps the flag across calls, so a nested call (for example from events raised
        ' during the web request) is ignored instead of starting a second lookup.
        Static InUse As Boolean

        If InUse = True Then Exit Sub
        InUse = True

        LookupAddress_(F, UseBilling)

        InUse = False

    End Sub

    ''' <summary>
    ''' Needs all four controls and at least one non-blank value; any failure is reported by message
    ''' box and leaves the form unchanged.
    ''' </summary>
    Private Sub LookupAddress_(F As Form, UseBilling As Boolean)

        Dim URL As String = ""
        Dim Ctrl As String
        Dim CtrlA As Control = Nothing
        Dim CtrlB As Control = Nothing
        Dim CtrlC As Control = Nothing
        Dim CtrlD As Control = Nothing
        Dim Address As String
        Dim Suburb As String
        Dim State As String
        Dim Postcode As String
        Dim Flattened As String
        Dim JSON As String
        Dim State_ As Integer
        Dim I As Integer

        If UseBilling = True Then
            CtrlA = FindFormControl(F, "BillingAddress")
            CtrlB = FindFormControl(F, "BillingSuburb")
            CtrlC = FindFormControl(F, "BillingState")
            CtrlD = FindFormControl(F, "BillingPostCode")
        Else
            CtrlA = FindFormControl(F, "Address")
            CtrlB = FindFormControl(F, "Suburb")
            CtrlC = FindFormControl(F, "State")
            CtrlD = FindFormControl(F, "PostCode")
        End If
        If CtrlA Is Nothing Or CtrlB Is Nothing Or CtrlC Is Nothing Or CtrlD Is Nothing Then
            MyMsgBox("Unable to locate address controls on this form.", "Automation", False, "")
            Exit Sub
        End If

        Address = Trim(CtrlA.Text)
        Suburb = Trim(CtrlB.Text)
        State = Trim(CtrlC.Text)
        Postcode = Trim(CtrlD.Text)

        If Address = "" And Suburb = "" And State = "" And Postcode = "" Then
            MyMsgBox("You must enter at least some data to search.", "Automation", False, "")
            Exit Sub
        End If

        ' State_ picks the query: 1 is autocomplete filtered by state and postcode, 2 is a looser
        ' similarity search used only when pass 1 found nothing.
        State_ = 1
        Dim Lst As New List(Of String)
        Lst.Clear()
Restart:
        Select Case State_
            Case 1
                Flattened = Flatten(Address) & " " & Suburb
                Flattened = System.Net.WebUtility.UrlEncode(Flattened)
                URL = "https://api.addressify.com.au/address/autocomplete" &
                    "?api_key=" & AAPIKey &
                    "&close_matches=true" &
                    "&max_results=20" &
                    "&term=" & Flattened
                ' State and postcode are sent as separate filters here, but in pass 2 they are
                ' folded into the search term instead.
                If State <> "" Then URL &= "&state=" & System.Net.WebUtility.UrlEncode(State)
                If Postcode <> "" Then URL &= "&postcode=" & System.Net.WebUtility.UrlEncode(Postcode)
            Case 2
                Flattened = Flatten(Address) & " " & Suburb & " " & State & " " & Postcode
                Flattened = System.Net.WebUtility.UrlEncode(Flattened)
                URL = "https://api.addressify.com.au/address/getSimilar" &
                    "?api_key=" & AAPIKey &
                    "&max_results=20" &
                    "&term=" & Flattened
        End Select
        WaitOn()
        JSON = MyGetURL(URL)
        WaitOff()
        ' MyGetURL's reply is treated as a failure when it starts with "Error"; the text is shown
        ' to the user as is.
        If Left(JSON, 5) = "Error" Then
            MyMsgBox("Unable to lookup address." & vbCrLf & vbCrLf & JSON, "Automation", False, "")
            Exit Sub
        End If
        Dim Addresses As String
        Dim Start As Integer
        Dim Ends As Integer
        Dim Starting As Boolean
        ' Collects the text between each pair of double quotes, so a reply of ["1 A St","2 B St"]
        ' adds "1 A St" and "2 B St" to Lst.
        With JSON
            For I = 1 To Len(JSON)
                Ctrl = Mid(JSON, I, 1)
                If Ctrl = Chr(34) Then
                    If Starting = False Then
                        Starting = True
                        Start = I + 1
                    Else
                        Starting = False
                        Ends = I
                        Addresses = Mid(JSON, Start, Ends - Start)
                        Lst.Add(Addresses)
                    End If
                End If
            Next
        End With

        ' Lst is still empty here, so pass 2 starts with no leftovers from pass 1.
        If Lst.Count = 0 Then
            If State_ < 2 Then
                State_ = State_ + 1
                GoTo Restart
            End If
            MyMsgBox("No addresses found.", "Automation", False, "")
            Exit Sub
        End If

        Dim LB As New ListBox

        LB.Size = New Size(300, 100)

        Dim LocalPoint = F.PointToClient(Cursor.Position)

        ' Places the list's right edge at the cursor, converted to form client coordinates.
        LB.Location = New Point(LocalPoint.X - LB.Width, LocalPoint.Y)

        ' The Tag is how DynamicListBox_DoubleClick later knows which control set to fill.
        LB.Tag = "Regular"
        If UseBilling Then LB.Tag = "UseBilling"

        LB.Items.Clear()
        For Each X In Lst
            LB.Items.Add(X)
        Next

        F.Controls.Add(LB)

        Dim BevelOverPanel As New Panel
        BevelOverPanel.Size = LB.Size
        BevelOverPanel.Location = New Point(LB.Left + 6, LB.Top + 6)
        ' Alpha 75 over black gives a translucent shadow, offset 6 pixels down and right of the
        ' list.
        BevelOverPanel.BackColor = Color.FromArgb(75, Color.Black)
        BevelOverPanel.BorderStyle = BorderStyle.None
        BevelOverPanel.Tag = "Shadow"
        F.Controls.Add(BevelOverPanel)

        BevelOverPanel.Visible = True
        BevelOverPanel.BringToFront()

        LB.Visible = True
        ' Bringing the list to front after the shadow keeps the shadow behind it.
        LB.BringToFront()

        LB.Focus()

        ' Handlers are attached after Focus, so this call's own focus change does not trigger
        ' cleanup.
        AddHandler LB.LostFocus, AddressOf DynamicListBox_LostFocus
        AddHandler LB.DoubleClick, AddressOf DynamicListBox_DoubleClick

    End Sub

    ''' <summary>
    ''' Removes the list box and disposes it, together with every Panel tagged "Shadow" on its form.
    ''' </summary>
    Private Sub DynamicListBox_LostFocus(sender As Object, e As EventArgs)
        If TypeOf sender Is ListBox Then
            Dim LB As ListBox = sender

            Dim F As Form

            F = LB.FindForm
            If F IsNot Nothing Then
                F.Controls.Remove(LB)
                For Each C As Control In F.Controls
                    If TypeOf C Is Panel Then
                        If C.Tag IsNot Nothing Then
                            If C.Tag.ToString() = "Shadow" Then
                                F.Controls.Remove(C)
                                C.Dispose()
                            End If
                        End If
                    End If
                Next C
            End If
            LB.Dispose()
            LB = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Only acts when an item is selected; the item text is passed unchanged to PlaceAddress.
    ''' </summary>
    Private Sub DynamicListBox_DoubleClick(sender As Object, e As EventArgs)
        If TypeOf sender Is ListBox Then
            Dim LB As ListBox = sender
            Dim Txt As String
            Dim I As Integer = LB.SelectedIndex
            If I < 0 Then Exit Sub
            Txt = LB.Items(I).ToString

            ' Compares the Tag set in LookupAddress_; any other value means the regular control
            ' set.
            Dim UseBilling As Boolean = LB.Tag = "UseBilling"

            Dim F As Form

            F = LB.FindForm
            If F IsNot Nothing Then
                PlaceAddress(F, Txt, UseBilling)
            End If

            ' The list box is only hidden here; removing and disposing it is done in
            ' DynamicListBox_LostFocus.
            LB.Visible = False

        End If

    End Sub

    Public Sub PlaceAddress(F As Form, Address As String, Optional UseBilling As Boolean = False)

        ' Separate from LookupAddress's flag, so PlaceAddress can run while a lookup is in
        ' progress.
        Static InUse As Boolean

        If InUse = True Then Exit Sub
        InUse = True

        PlaceAddress_(F, Address, UseBilling)

        InUse = False

    End Sub

    ''' <summary>
    ''' Sends one address string to the service's parse endpoint and overwrites all four controls
    ''' with the result, blanking any part that is not found.
    ''' </summary>
    Private Sub PlaceAddress_(F As Form, Address As String, UseBilling As Boolean)

        Dim URL As String = ""
        Dim Ctrl As String
        Dim CtrlA As Control = Nothing
        Dim CtrlB As Control = Nothing
        Dim CtrlC As Control = Nothing
        Dim CtrlD As Control = Nothing

        If UseBilling = True Then
            CtrlA = FindFormControl(F, "BillingAddress")
            CtrlB = FindFormControl(F, "BillingSuburb")
            CtrlC = FindFormControl(F, "BillingState")
            CtrlD = FindFormControl(F, "BillingPostCode")
        Else
            CtrlA = FindFormControl(F, "Address")
            CtrlB = FindFormControl(F, "Suburb")
            CtrlC = FindFormControl(F, "State")
            CtrlD = FindFormControl(F, "PostCode")
        End If

        If CtrlA Is Nothing Or CtrlB Is Nothing Or CtrlC Is Nothing Or CtrlD Is Nothing Then
            MyMsgBox("Unable to locate address controls on this form.", "Automation", False, "")
            Exit Sub
        End If

        Dim Flattened As String = Trim(Address)

        Flattened = System.Net.WebUtility.UrlEncode(Flattened)

        Dim TA As String = ""
        Dim TB As String = ""
        Dim TC As String = ""
        Dim TD As String = ""

        URL = "https://api.addressify.com.au/address/parse" &
            "?api_key=" & AAPIKey &
            "&term=" & Flattened
        WaitOn()
        Dim JSON As String = MyGetURL(URL)
        WaitOff()
        If Left(JSON, 5) = "Error" Then
            MyMsgBox("Unable to parse address." & vbCrLf & vbCrLf & JSON, "Automation", False, "")
            Exit Sub
        End If
        Dim I As Integer, Z As Integer
        Dim Result As String = ""
        Dim Starting As Boolean = False
        Dim SetTo As String = ""
        Dim Start As Integer

        ' Each closing quote sets Result; a colon outside quotes makes the last Result the key.
        ' For {"Suburb":"KEW"}, "Suburb" becomes SetTo at the colon and "KEW" then goes into TB.
        With JSON
            For I = 1 To Len(JSON)
                Ctrl = Mid(JSON, I, 1)
                If Ctrl = Chr(34) Then
                    If Starting = False Then
                        Starting = True
                        Start = I + 1
                    Else
                        Starting = False
                        Z = I
                        Result = Mid(JSON, Start, Z - Start)
                        ' Only the keys Suburb, State and Postcode are used, matched with exact
                        ' case; other keys are ignored.
                        If SetTo <> "" Then
                            If SetTo = "Suburb" Then TB = Result
                            If SetTo = "State" Then TC = Result
                            If SetTo = "Postcode" Then TD = Result
                            SetTo = ""
                        End If
                    End If
                End If
                If Ctrl = ":" Then
                    If Starting = False Then
                        SetTo = Result
                        Result = ""
                    End If
                End If
            Next
        End With

        ' The street part is taken from the original text, not from the reply: everything before
        ' the last occurrence of the suburb. If the suburb is empty or not found, TA stays "".
        If TB <> "" Then
            Z = InStrRev(Address, TB)
            If Z <> 0 Then
                TA = Trim(Left(Address, Z - 1))
                ' Strips trailing spaces and commas; stops on an empty string because Right then
                ' returns "". Example: "12 High St, Kew VIC 3101" with suburb "Kew" gives Z = 13,
                ' Left 12 trimmed to "12 High St,", then "12 High St".
                Do Until Right(TA, 1) <> " " And Right(TA, 1) <> ","
                    TA = Left(TA, Len(TA) - 1)
                Loop
            End If
        End If

        ' All four controls are overwritten, including with empty strings, so earlier input is
        ' replaced.
        CtrlA.Text = TA
        CtrlB.Text = TB
        CtrlC.Text = TC
        CtrlD.Text = TD

    End Sub

End Module
