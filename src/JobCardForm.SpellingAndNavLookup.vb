' Job-card form helpers that lay out a framed text box beside a column of controls, forward grid
' editor keys, adapt a text box to the spell checker interface, and run the navigator link. DoNav
' blocks re-entry, brackets the work with InitOp and WaitOn, then WaitOff and EndOp, and awaits
' DoNav_. DoNav_ builds a form post from vehicle, customer and address fields according to SIMode
' and posts it to get a numeric NavID. It then opens a session page, polls a status endpoint until
' a response is ready, fetches it and hands it to ProcessNavQuote. Every path of DoNav_ ends at
' the exit1 label, which closes the remote session once a NavID exists and then refreshes or
' closes inspection forms.
Option Strict Off
Option Explicit On

Imports Syncfusion.Windows.Forms.Tools
Imports TenTec.Windows.iGridLib

Partial Public Class JobCardForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' Resizes and stacks the controls in Cons down the right edge of TheFrame and fills the rest
    ''' with TheBox. Cons must hold at least one control because Cons(0) is read. TheBut only
    ''' supplies the width reserved for the column.
    ''' </summary>
    Private Sub CrushFrame(ByVal TheFrame As GroupBox, TheBox As RichTextBox, TheBut As Button, ByVal Cons() As Control)
        Dim W3 As Integer
        Dim TheGap As Integer
        Dim TheTop As Integer
        Dim TheDiff As Integer
        Dim C1 As Control
        Dim NewFont As Font

        ' Frames 240 pixels or taller get larger buttons (56), check boxes (30 becomes 36), wider
        ' spacing (4) and a 9-point font; shorter frames get 46, 30, 2 and 8 points.
        If TheFrame.Height >= 240 Then
            W3 = 56
            TheGap = 36
            TheDiff = 4
            NewFont = New Font("Tahoma", 9)
        Else
            W3 = 46
            TheGap = 30
            TheDiff = 2
            NewFont = New Font("Tahoma", 8)
        End If
        ' If the first control already has this font's name and size, the new Font is disposed and
        ' the existing one is reused, so repeated calls do not keep creating fonts.
        If Cons(0).Font.Size = NewFont.Size AndAlso Cons(0).Font.Name = NewFont.Name Then
            NewFont.Dispose()
            NewFont = Cons(0).Font
        End If

        For Each C1 In Cons
            If TypeOf C1 Is Button Then
                C1.Height = W3
            End If
            If TypeOf C1 Is CheckBox Then
                C1.Height = TheGap
            End If
            ' The same Font instance is shared by every control in Cons.
            C1.Font = NewFont
        Next

        TheTop = 16

        ' Stacks controls in array order from 16 pixels down. For example, a tall frame holding a
        ' button then a check box puts them at tops 16 and 16 + 56 + 4 = 76.
        For TheCount = 0 To Cons.Length - 1
            Cons(TheCount).Top = TheTop
            TheTop = TheTop + Cons(TheCount).Height + TheDiff
        Next

        ' The box starts at (8, 16) and leaves room for the column plus margins. With a frame 400
        ' wide and a button 80 wide, the box is 296 wide and ends at x = 304.
        TheBox.SetBounds(8, 16, TheFrame.Width - TheBut.Width - 24, TheFrame.Height - 24)

        For Each C1 In Cons
            ' Right-aligns each control with an 8-pixel margin, so an 80-wide control in a
            ' 400-wide frame sits at x = 312, 8 pixels clear of the box.
            C1.Left = TheFrame.Width - C1.Width - 8
        Next
    End Sub

    Private Sub GetJCLayout()
        ' Loads the job card layout setting from the Layout section, JobCard key, into JCLayout.
        JCLayout = GetIniVal("Layout", "JobCard")
    End Sub

    Private Sub JobGrid_CellDynamicContents(sender As Object, e As iGCellDynamicContentsEventArgs) Handles JobGrid.CellDynamicContents

    End Sub

    Private Sub JobGrid_TextBoxKeyUp(sender As Object, e As iGTextBoxKeyUpEventArgs) Handles JobGrid.TextBoxKeyUp
        ' Keys released while editing a grid cell go to the shared cursor-key handler, so arrow
        ' navigation also works inside the cell editor.
        HandleGridCursorKeys(JobGrid, e.KeyData)
    End Sub
    Private Sub WorkDoneFrame_Enter(sender As Object, e As EventArgs) Handles WorkDoneFrame.Enter

    End Sub

    ''' <summary>
    ''' Adapts a TextBoxBase to ISpellCheckerAdvEditorTools so the spell checker can read, replace
    ''' and select text in a plain or rich text box.
    ''' </summary>
    Public Class TextBoxSpellEditor : Implements ISpellCheckerAdvEditorTools
        ''' <summary>
        ''' Single backing field for both Control and ControlToCheck, so setting either one replaces
        ''' the box the other returns.
        ''' </summary>
        Private textBox As TextBoxBase
        Public Sub New(ByVal control As Control)

            Me.Control = control
        End Sub
        Public Property Control() As Control Implements ISpellCheckerAdvEditorTools.Control
            Get
                Return Me.textBox
            End Get
            Set(ByVal value As Control)
                ' TryCast leaves the field Nothing when the control is not a TextBoxBase.
                Me.textBox = TryCast(value, TextBoxBase)
            End Set
        End Property

        ''' <summary>
        ''' Auto-property: it only stores whatever word the spell checker assigns.
        ''' </summary>
        Public Property CurrentWord() As String Implements ISpellCheckerAdvEditorTools.CurrentWord

        Public Property Text() As String Implements ISpellCheckerAdvEditorTools.Text
            Get
                Return Me.textBox.Text
            End Get
            Set(ByVal value As String)
                Me.textBox.Text = value
            End Set
        End Property

        Public Property ControlToCheck() As Control Implements ISpellCheckerAdvEditorTools.ControlToCheck
            Get
                Return Me.textBox
            End Get
            Set(ByVal value As Control)
                Me.textBox = TryCast(value, TextBoxBase)
            End Set
        End Property

        Public Sub SelectText(ByVal selectionStart As Integer, ByVal selectionLength As Integer) Implements ISpellCheckerAdvEditorTools.SelectText
            ' Selects the range in the box so the word being checked is highlighted for the user.
            Me.textBox.[Select](selectionStart, selectionLength)
        End Sub
    End Class

    ''' <summary>
    ''' Async Sub entry point, so callers cannot await it. SIMode 0 sends an inquiry, 1 creates an
    ''' inspection and 2 retrieves one.
    ''' </summary>
    Private Async Sub DoNav(Optional SIMode As Integer = 0)
        ' NavigatorLinking stops a second link from starting while one is running. It is only set
        ' after InitOp succeeds.
        If NavigatorLinking Then Exit Sub
        If Not InitOp(GetNavType() & " link", False, False, False) Then Exit Sub

        NavigatorLinking = True

        WaitOn()
        ' Any exception from DoNav_ is reported here, so WaitOff, the flag reset and EndOp still
        ' run afterwards.
        Try
            Await DoNav_(SIMode)
        Catch ex As Exception
            HandleException(ex, "while linking to " & GetNavType(), "", "DoNav")
        End Try
        WaitOff()
        NavigatorLinking = False

        EndOp(False)
    End Sub

    ''' <summary>
    ''' Each key is added once per mode, because Dictionary.Add throws on a duplicate key. An SIMode
    ''' other than 0 to 2 sends only the common login and hook fields.
    ''' </summary>
    Private Async Function DoNav_(Optional SIMode As Integer = 0) As Task
        Dim PostParams As New Dictionary(Of String, String)
        Dim NavURL As String
        Dim Res As String
        Dim s As String
        Dim NavVehicleID As Integer
        Dim TheSeriesFromString As String = ""
        Dim TheSeriesToString As String = ""
        Dim TheDT As DataTable = Nothing
        Dim NavStatus As Integer
        Dim NavID As Integer
        Dim Counter As Integer

        ' NavVehicleID stays 0 unless the query returns a row. The row value is converted to
        ' Integer implicitly, which Option Strict Off permits.
        If MySQLQuickQuery("Select NavVehicleID FROM Vehicles WHERE VehicleID = " & GetInteger(VehicleID.Text), TheDT, False) Then NavVehicleID = TheDT.Rows(0)("NavVehicleID")
        CleanupDT(TheDT)

        ' The series date range is only looked up when the vehicle has no valid navigator ID. It
        ' comes from the first MakeModel row matching make, model, series and engine type;
        ' otherwise both strings stay empty.
        If Not ValidID(NavVehicleID) Then
            If MySQLQuickQuery("Select * from MakeModel WHERE Make = " & CreateMySQLQueryString(Make.Text) & " AND Model = " & CreateMySQLQueryString(Model.Text) _
                               & " AND Series = " & CreateMySQLQueryString(Series.Text) & " AND EngineType = " & CreateMySQLQueryString(EngineType.Text), TheDT, False) Then
                TheSeriesFromString = GetDateStringFromMyDate(TheDT.Rows(0)("SeriesFromDate"))
                TheSeriesToString = GetDateStringFromMyDate(TheDT.Rows(0)("SeriesToDate"))
            End If
            CleanupDT(TheDT)
        End If

        NavID = 0

        NavURL = "https://www.navlink.example/client/nav1.php"
        PostParams.Add("NEW_ITEM-CUST_FIELD1[1]", GetNavSitecode())
        PostParams.Add("Username", GetNavUsername())
        PostParams.Add("Password", GetNavPassword())
        PostParams.Add("HOOK_URL", "https://www.navlink.example/client/nav3.php")
        PostParams.Add("NEW_ITEM-CUST_FIELD2[1]", "Automation")
        PostParams.Add("NEW_ITEM-CUST_FIELD3[1]", "2")


        Dim TheRegString As String = Registration.Text
        ' A registration made only of digits is sent wrapped in single quotes, so 123 becomes
        ' '123'.
        If IsNumeric(TheRegString) Then TheRegString = "'" & TheRegString & "'"

        Dim TheRegState As String = RegState.Text
        ' Falls back to the customer's State when no registration state is entered.
        If TheRegState = "" Then TheRegState = State.Text

        If SIMode = 0 Then
            PostParams.Add("NEW_ITEM-CUST_FIELD4[1]", "inquiry")
            PostParams.Add("NEW_ITEM-CUST_FIELD5[1]", TheRegString)

            If IsAuto.Checked Then
                s = "Auto"
            Else
                s = "Man"
            End If
            PostParams.Add("NEW_ITEM-CUST_FIELD6[1]", Make.Text)
            PostParams.Add("NEW_ITEM-CUST_FIELD7[1]", Model.Text)
            PostParams.Add("NEW_ITEM-CUST_FIELD8[1]", Series.Text)
            PostParams.Add("NEW_ITEM-CUST_FIELD10[1]", EngineType.Text)
            PostParams.Add("NEW_ITEM-CUST_FIELD11[1]", s)
            PostParams.Add("NEW_ITEM-CUST_FIELD13[1]", Type.Text)
            PostParams.Add("NEW_ITEM-CUST_FIELD15[1]", Year.Text)
            PostParams.Add("NEW_ITEM-CUST_FIELD16[1]", TheSeriesFromString)
            PostParams.Add("NEW_ITEM-CUST_FIELD17[1]", TheSeriesToString)
            PostParams.Add("NEW_ITEM-CUST_FIELD22[1]", TheRegString)
            PostParams.Add("NEW_ITEM-CUST_FIELD23[1]", TheRegState)
            PostParams.Add("NEW_ITEM-CUST_FIELD20[1]", "N")
        End If

        If SIMode = 1 Then
            PostParams.Add("NEW_ITEM-CUST_FIELD4[1]", "create inspection")
            PostParams.Add("NEW_ITEM-CUST_FIELD5[1]", TheRegString)
            ' The full vehicle description is only sent when the vehicle has no valid navigator
            ' ID; otherwise only registration and VIN identify it.
            If Not ValidID(NavVehicleID) Then
                If IsAuto.Checked Then
                    s = "Auto"
                Else
                    s = "Man"
                End If
                PostParams.Add("NEW_ITEM-CUST_FIELD6[1]", Make.Text)
                PostParams.Add("NEW_ITEM-CUST_FIELD7[1]", Model.Text)
                PostParams.Add("NEW_ITEM-CUST_FIELD8[1]", Series.Text)
                PostParams.Add("NEW_ITEM-CUST_FIELD10[1]", EngineType.Text)
                PostParams.Add("NEW_ITEM-CUST_FIELD11[1]", s)
                PostParams.Add("NEW_ITEM-CUST_FIELD13[1]", Type.Text)
                PostParams.Add("NEW_ITEM-CUST_FIELD15[1]", Year.Text)
                PostParams.Add("NEW_ITEM-CUST_FIELD16[1]", TheSeriesFromString)
                PostParams.Add("NEW_ITEM-CUST_FIELD17[1]", TheSeriesToString)
            End If
            PostParams.Add("NEW_ITEM-CUST_FIELD18[1]", VINNumber.Text)

            PostParams.Add("NEW_ITEM-CUST_FIELD19[1]", FirstName.Text)
            PostParams.Add("NEW_ITEM-CUST_FIELD20[1]", ClientCompany.Text)
            Dim TheAddress As String = Address.Text


            Dim TheAddress1, TheAddress2 As String
            Dim i As Integer

            ' InStr returns a 1-based position or 0, and Option Strict Off lets If treat any
            ' nonzero position as True.
            i = InStr(TheAddress, vbCrLf)
            If i Then
                TheAddress1 = Strings.Left(TheAddress, i - 1)
                TheAddress1 = Trim(Flatten(TheAddress1))

                ' Skips the two-character line break. For "12 Main St" & vbCrLf & "Unit 3", i = 11
                ' and Len = 18, so Right takes 18 - 11 - 1 = 6 characters, "Unit 3". Only the
                ' first line break splits the address; later lines stay in TheAddress2.
                TheAddress2 = Strings.Right(TheAddress, Len(TheAddress) - i - 1)
                TheAddress2 = Trim(Flatten(TheAddress2))
            Else
                TheAddress1 = Trim(Flatten(TheAddress))
                TheAddress2 = ""
            End If

            PostParams.Add("NEW_ITEM-CUST_FIELD21[1]", TheAddress1)
            PostParams.Add("NEW_ITEM-CUST_FIELD22[1]", TheAddress2)
            PostParams.Add("NEW_ITEM-CUST_FIELD23[1]", Suburb.Text)
            PostParams.Add("NEW_ITEM-CUST_FIELD24[1]", State.Text)
            PostParams.Add("NEW_ITEM-CUST_FIELD25[1]", PostCode.Text)

            ' Uses the first non-blank number in the order mobile, work, home.
            Dim ThePhone As String = Trim(Mobile.Text)
            If ThePhone = "" Then ThePhone = Trim(WorkPhone.Text)
            If ThePhone = "" Then ThePhone = Trim(HomePhone.Text)

            Dim ThePhoneContact As String = "Phone"
            ' The contact method becomes Email only when no phone number was found and an email
            ' address exists.
            If ThePhone = "" And Email.Text <> "" Then
                ThePhoneContact = "Email"
            End If


            PostParams.Add("NEW_ITEM-CUST_FIELD26[1]", ThePhone)
            PostParams.Add("NEW_ITEM-CUST_FIELD27[1]", Email.Text)
            PostParams.Add("NEW_ITEM-CUST_FIELD28[1]", ThePhoneContact)
            PostParams.Add("NEW_ITEM-CUST_FIELD29[1]", TheRegString)
            PostParams.Add("NEW_ITEM-CUST_FIELD30[1]", VINNumber.Text)
            PostParams.Add("NEW_ITEM-CUST_FIELD31[1]", VehicleOdo.Text)
            PostParams.Add("NEW_ITEM-CUST_FIELD32[1]", Colour.Text)
            PostParams.Add("NEW_ITEM-CUST_FIELD33[1]", "") ' Add requested date
            PostParams.Add("NEW_ITEM-CUST_FIELD36[1]", "Inspection") ' Add request type [Inspection/Repair]
            PostParams.Add("NEW_ITEM-CUST_FIELD37[1]", TheRegState) ' Add the reg state
        End If

        If SIMode = 2 Then
            PostParams.Add("NEW_ITEM-CUST_FIELD4[1]", "retrieve inspection")
            PostParams.Add("NEW_ITEM-CUST_FIELD5[1]", SI_NavInspectionID)
            PostParams.Add("NEW_ITEM-CUST_FIELD6[1]", "Y")
        End If

        ' The reply must be a numeric, valid ID. Anything else is shown to the user and jumps to
        ' exit1 with NavID still 0, so no session close is sent.
        Res = MyPostURL(NavURL, PostParams)

        If Not IsNumeric(Res) Or Not ValidID(GetInteger(Res)) Then
            s = "Unable to initialise " & GetNavType() & "."

            MyMsgBox("The " & GetNavType() & " link was unsuccessful." & vbCrLf & vbCrLf _
                             & s & vbCrLf & vbCrLf _
                             & Res, s, False, "")

            GoTo exit1
        End If

        NavID = GetInteger(Res)

        OpStatusUpdate("Launching " & GetNavType() & "...", False)
        NavURL = "https://www.navlink.example/client/nav2.php" & "?NavID=" & NavID & "&NavType=" & GetNavType()
        OpTop(False)
        LaunchURL(NavURL)

        Counter = 0

' Status polling loop. It waits 5 seconds before each poll, and the user can cancel during that
' wait.
loop1:
        OpStatusUpdate("Waiting for " & GetNavType() & " response...", True)
        Await WaitAndCheckForCancel(5) : If IsOpCancelled() Then GoTo exit1

        Res = MyGetURL("https://www.navlink.example/client/nav4.php" & "?NavID=" & NavID & "&NavType=" & GetNavType())

        If Not IsNumeric(Res) Then
            ' Counter is shared by non-numeric replies, system errors and unknown statuses, so
            ' five failures of any mix end the link.
            Counter = Counter + 1

            If Counter < 5 Then GoTo loop1

            s = "Unable to receive " & GetNavType() & " response."

            MyMsgBox("The " & GetNavType() & " link was unsuccessful." & vbCrLf & vbCrLf _
                             & s & vbCrLf & vbCrLf _
                             & Res, s, False, "")

            GoTo exit1
        End If

        NavStatus = GetInteger(Res)

        Select Case NavStatus

            ' Waiting does not count as a failure, so this loop keeps polling until the status
            ' changes or the user cancels.
            Case 1 ' Waiting
                GoTo loop1

            Case -1 ' System error
                Counter = Counter + 1

                If Counter < 5 Then GoTo loop1

                MyMsgBox("The " & GetNavType() & " link was unsuccessful." & vbCrLf & vbCrLf _
                     & "Unable to obtain " & GetNavType() & " status.", "Automation", False, "")
                GoTo exit1

            ' Ready falls out of the Select to fetch the response.
            Case 3 ' Response ready

            Case Else ' unknown
                GoTo proc_error

        End Select

        ' Resets the counter so the fetch loop gets its own five attempts.
        Counter = 0

loop2:
        OpStatusUpdate("Retreiving " & GetNavType() & " response...", False)
        Await WaitAndCheckForCancel(1) : If IsOpCancelled() Then GoTo exit1

        Res = MyGetURL("https://www.navlink.example/client/nav5.php" & "?NavID=" & NavID & "&NavType=" & GetNavType())

        ' Any reply starting with "error", in any letter case, is retried after a 1-second wait,
        ' up to five times in total.
        If LCase(Strings.Left(Res, 5)) = "error" Then
            Counter = Counter + 1

            If Counter < 5 Then GoTo loop2

            MyMsgBox("The " & GetNavType() & " link was unsuccessful." & vbCrLf & vbCrLf _
                             & "An error occurred while retrieving the " & GetNavType() & " response." & vbCrLf & vbCrLf _
                             & Res, "Automation", False, "")

            GoTo exit1
        End If

proc_response:
        OpStatusUpdate("Processing " & GetNavType() & " response...", False)
        Try
            ' A processing failure is reported and the operation is cancelled instead of
            ' propagating to DoNav.
            ProcessNavQuote(Res, SIMode)
        Catch ex As Exception
            HandleException(ex, "while processing " & GetNavType() & " response", "", "DoNav_")
            OperationCancel(False)
        End Try

        GoTo exit1

' Reached only for an unrecognised status. It retries the status loop under the shared counter,
' then falls through to exit1 after the message.
proc_error:
        Counter = Counter + 1

        If Counter < 5 Then GoTo loop1

        MyMsgBox("The " & GetNavType() & " link was unsuccessful." & vbCrLf & vbCrLf _
                & "Invalid " & GetNavType() & " status obtained: " & NavStatus, "Automation", False, "")

exit1:
        OpStatusUpdate("Finishing...", False)

        ' Called once a NavID was issued, whether the link succeeded, failed or was cancelled.
        If ValidID(NavID) Then Res = MyGetURL("https://www.navlink.example/client/nav6.php" & "?NavID=" & NavID & "&NavType=" & GetNavType())

        If IsOpCancelled() Then
            MyMsgBox(GetNavType() & " link cancelled.", "Automation", False, "")
        End If

        ' For inspection modes, InspectionUpdated decides whether the inspection details are
        ' reopened or every open InspectionForm is closed.
        If SIMode = 1 Or SIMode = 2 Then
            If InspectionUpdated Then
                If SIMode = 1 Then
                    MyMsgBox("Inspection created.", "Automation", False, "")
                Else
                    MyMsgBox("Inspection updated.", "Automation", False, "")
                End If
                DoInspectionDetails(GetInteger(InspectionID.Text), FormID)
            Else
                ' close all inspection forms
                For Each el As InspectionForm In Application.OpenForms.OfType(Of InspectionForm)().ToList
                    el.Close()
                    el.Dispose()
                Next
            End If
        End If
    End Function

    ''' <summary>
    ''' Same bracketing as DoNav. EzyLinking is set for the duration and cleared only after EndOp.
    ''' </summary>
    Private Async Sub DoEzy()
        If Not InitOp("EzyParts Integration", False, False, False) Then Exit Sub

        EzyLinking = True

        WaitOn()
        Try
            Await DoEzy_()
        Catch ex As Exception
            HandleException(ex, "while linking to EzyParts", "", "DoEzy")
        End Try
        WaitOff()

        ' The cancelled message is shown after WaitOff, once the awaited work has finished.
        If IsOpCancelled() Then MsgBox("Operation cancelled.")

        EndOp(False)
        EzyLinking = False
    End Sub

End Class
