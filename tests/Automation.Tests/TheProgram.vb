Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
<Assembly: CloseWindowsAfterTest>

''' <summary>Every test class is in this collection, whose end stops the program's UI thread.</summary>
<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramEnd)
End Class

Public Class ProgramEnd
    Implements IDisposable
    Public Sub Dispose() Implements IDisposable.Dispose
        If Invoker IsNot Nothing Then Invoker.Invoke(Sub() Application.ExitThread())
        UiThread?.Join(10000)
    End Sub
End Class

''' <summary>After each test, the windows it left open are closed as the program closes them (all but MainForm).</summary>
<AttributeUsage(AttributeTargets.Assembly)>
Public Class CloseWindowsAfterTestAttribute
    Inherits Xunit.Sdk.BeforeAfterTestAttribute
    Public Overrides Sub After(methodUnderTest As Reflection.MethodInfo)
        If Invoker Is Nothing Then Exit Sub
        Ui(Sub() UnloadAllForms())
        ClearAnswers()
    End Sub
End Class

''' <summary>
''' The program as the tests drive it: one UI thread with a message loop, started once as Sub Main
''' starts it (saved credentials, connect, DoSetup, MainForm), and the modal windows that the code
''' opens on the way answered as a user would answer them.
''' </summary>
Friend Module TheProgram
    Friend Invoker As Control
    Friend UiThread As Thread
    Private ReadOnly Answers As New List(Of Func(Of Form, Boolean))

    ''' <summary>The text of each modal window that the tests closed, oldest first.</summary>
    Public ReadOnly Seen As New List(Of String)

    Private Sub Start()
        If Invoker IsNot Nothing Then Exit Sub
        Dim Ready As New ManualResetEventSlim()
        Dim T As New Thread(Sub()
                                Invoker = New Control()
                                Invoker.CreateControl()
                                Dim Tick As New System.Windows.Forms.Timer With {.Interval = 50}
                                AddHandler Tick.Tick, AddressOf AnswerModals
                                Tick.Start()
                                Ready.Set()
                                Application.Run()
                            End Sub)
        UiThread = T
        T.SetApartmentState(ApartmentState.STA)
        T.IsBackground = True
        T.Start()
        Ready.Wait()
        Ui(Sub()
               If Not MySQLLoadCredentials() OrElse Not MySQLConnect(False) Then Throw New Exception("No database: run scripts/db.sh")
               DoSetup()
               Dim M As New MainForm
               M.Show()
           End Sub)
    End Sub

    ''' <summary>Runs the code on the program's UI thread and waits for it.</summary>
    Public Function Ui(Of T)(F As Func(Of T)) As T
        Start()
        Return CType(Invoker.Invoke(F), T)
    End Function

    Public Sub Ui(A As Action)
        Ui(Function()
               A()
               Return True
           End Function)
    End Sub

    ''' <summary>
    ''' The next modal windows are answered by these, in turn: each gets the window and returns True
    ''' once it has closed it. A window that no answer takes is closed by its accept button.
    ''' </summary>
    Public Sub Answer(ParamArray A() As Func(Of Form, Boolean))
        SyncLock Answers
            Answers.AddRange(A)
        End SyncLock
    End Sub

    Public Sub ClearAnswers()
        SyncLock Answers
            Answers.Clear()
        End SyncLock
    End Sub

    ''' <summary>An answer that clicks the button with this text.</summary>
    Public Function Click(Text As String) As Func(Of Form, Boolean)
        Return Function(F)
                   Dim B = AllControls(F).OfType(Of Button).FirstOrDefault(Function(x) x.Visible AndAlso x.Text.Replace("&", "") = Text)
                   If B Is Nothing Then Return False
                   B.PerformClick()
                   Return True
               End Function
    End Function

    Private Sub AnswerModals(sender As Object, e As EventArgs)
        Dim Open = Application.OpenForms.Cast(Of Form).ToList()
        For Each F As Form In Open
            If Not F.Modal OrElse Not F.Visible Then Continue For
            ' A window under a modal window opened after it waits until that one is answered.
            If Open.Skip(Open.IndexOf(F) + 1).Any(Function(x) x.Modal AndAlso x.Visible) Then Continue For
            Seen.Add(String.Join(" | ", AllControls(F).OfType(Of Control).Where(Function(c) (TypeOf c Is Label OrElse TypeOf c Is TextBoxBase) AndAlso c.Visible AndAlso c.Text <> "").Select(Function(c) c.Text)))
            Dim Handled As Boolean = False
            Dim Next_ As Func(Of Form, Boolean) = Nothing
            SyncLock Answers
                If Answers.Count > 0 Then Next_ = Answers(0) : Answers.RemoveAt(0)
            End SyncLock
            If Next_ IsNot Nothing Then Handled = Next_(F)
            If Not Handled Then
                If F.AcceptButton IsNot Nothing Then F.AcceptButton.PerformClick() Else F.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

    Public Function AllControls(C As Control) As IEnumerable(Of Control)
        Return C.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    ''' <summary>The last open window of this type, or Nothing.</summary>
    Public Function Opened(Of T As Form)() As T
        Return Ui(Function() Application.OpenForms.OfType(Of T).LastOrDefault())
    End Function

    ''' <summary>Lets the UI thread run its timers and messages for a while.</summary>
    Public Sub Pump(Optional ms As Integer = 300)
        Start()
        Thread.Sleep(ms)
        Ui(Sub() Application.DoEvents())
    End Sub

    ''' <summary>Runs each xdotool command in turn on the virtual screen (the user's mouse and keys), letting the program take each one.</summary>
    Public Sub XDo(ParamArray Commands() As String)
        For Each A In Commands
            Pump()
            Process.Start(New ProcessStartInfo("xdotool", A) With {.UseShellExecute = False}).WaitForExit()
        Next
        Pump()
    End Sub

    ''' <summary>The centre of a grid cell on the screen.</summary>
    Public Function CellPoint(G As TenTec.Windows.iGridLib.iGrid, r As Integer, c As Integer) As Drawing.Point
        Return Ui(Function()
                      Dim B = G.Cells(r, c).GetBounds()
                      Return G.PointToScreen(New Drawing.Point(B.X + B.Width \ 2, B.Y + B.Height \ 2))
                  End Function)
    End Function

    ''' <summary>Types into a grid cell as a user does with the mouse: a double-click opens its editor, then the text and Enter.</summary>
    Public Sub TypeWithMouse(G As TenTec.Windows.iGridLib.iGrid, r As Integer, c As Integer, Text As String)
        Dim P = CellPoint(G, r, c)
        XDo($"mousemove {P.X} {P.Y} click --repeat 2 --delay 80 1", "type " & Text, "key Return")
    End Sub

    ''' <summary>
    ''' Runs the steps with the main window filling the screen, as the window manager of
    ''' scripts/start.sh shows it (the tests run with none), so that a job card, sized to the main
    ''' window, shows its lines on the screen; the main window's size is put back after.
    ''' </summary>
    Public Sub OnAFullScreen(Steps As Action)
        Dim M = Ui(Function() GetMainFormRef())
        Dim Was = Ui(Function() M.Bounds)
        Ui(Sub() M.Bounds = Screen.PrimaryScreen.Bounds)
        Try
            Steps()
        Finally
            Ui(Sub() M.Bounds = Was)
        End Try
    End Sub

    ''' <summary>A folder of the stand-in server's data (scripts/server.sh), made when missing.</summary>
    Public Function StubFolder(ParamArray Parts() As String) As String
        Return IO.Directory.CreateDirectory(IO.Path.Combine({If(Environment.GetEnvironmentVariable("STUB_DATA"), "/var/lib/automation-stubs")}.Concat(Parts).ToArray)).FullName
    End Function

    ''' <summary>One value from the database (parameters as @p0, @p1, ...).</summary>
    Public Function Scalar(SQL As String, ParamArray P() As Object) As Object
        Return Ui(Function()
                      Dim DT As DataTable = Nothing
                      If Not MySQLParamQuery(SQL, DT, P) Then Return Nothing
                      Return DT.Rows(0)(0)
                  End Function)
    End Function

    Public Sub Execute(SQL As String, ParamArray P() As Object)
        Ui(Sub() MySQLParamExecute(SQL, P))
    End Sub
End Module

''' <summary>
''' Reports as their user runs them: the Reports menu item, the criteria in ReportOptionsForm, the
''' viewer; then the rows staged in Reports\Reports.sqlite and the same report written to a PDF and
''' read back with pdftotext (poppler-utils).
''' </summary>
Friend Module ReportRuns
    ''' <summary>
    ''' Clicks the Reports menu item with this title; if the report asks for criteria, Fill sets
    ''' them in ReportOptionsForm and its OK is clicked. Returns the text of the viewer the report
    ''' opened (then closed), or Nothing when it opened none.
    ''' </summary>
    Public Function RunReport(Title As String, Optional Fill As Action(Of ReportOptionsForm) = Nothing) As String
        Do While ViewerText() IsNot Nothing
        Loop
        Menu(Title)
        Dim RO = Opened(Of ReportOptionsForm)()
        If RO IsNot Nothing AndAlso Ui(Function() RO.Visible) Then
            Ui(Sub()
                   If Fill IsNot Nothing Then Fill(RO)
                   RO.OKBut.PerformClick()
               End Sub)
        End If
        Return ViewerText()
    End Function

    Public Function MenuItems(Items As ToolStripItemCollection) As IEnumerable(Of ToolStripMenuItem)
        Return Items.OfType(Of ToolStripMenuItem).SelectMany(Function(i) {i}.Concat(MenuItems(i.DropDownItems)))
    End Function

    ''' <summary>The main menu's item with this text (as the user reads it: "&" for "&&").</summary>
    Public Function MenuItem(Title As String) As ToolStripMenuItem
        Return Ui(Function() MenuItems(GetMainFormRef().MainMenuStrip.Items).First(Function(i) i.Text.Replace("&&", "&") = Title))
    End Function

    ''' <summary>Clicks the main menu's item with this text, as the user does.</summary>
    Public Sub Menu(Title As String)
        Dim Item = MenuItem(Title)
        Ui(Sub() Item.PerformClick())
    End Sub

    ''' <summary>The text of the open report window with this title (closing it), or Nothing.</summary>
    Public Function ReportText(Title As String) As String
        Pump()
        Return Ui(Function()
                      Dim F = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Text = Title AndAlso x.Controls.OfType(Of Stimulsoft.Report.Viewer.StiViewerControl).Any())
                      If F Is Nothing Then Return Nothing
                      Dim T = AllControls(F).OfType(Of TextBox).First().Text
                      F.Close()
                      Return T
                  End Function)
    End Function

    ''' <summary>The text of the open report viewer (closed after), or Nothing.</summary>
    Public Function ViewerText() As String
        Return Ui(Function()
                      Dim F = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) AllControls(x).OfType(Of Stimulsoft.Report.Viewer.StiViewerControl).Any())
                      If F Is Nothing Then Return Nothing
                      Dim T = AllControls(F).OfType(Of Stimulsoft.Report.Viewer.StiViewerControl).First().Controls.OfType(Of TextBox).First().Text
                      F.Close()
                      Return T
                  End Function)
    End Function

    ''' <summary>The rows staged for a report in Reports\Reports.sqlite.</summary>
    Public Function Staged(Table As String) As DataTable
        Dim DT As New DataTable
        Using C As New System.Data.SQLite.SQLiteConnection("Data Source=" & IO.Path.Combine(Application.StartupPath, "Reports", "Reports.sqlite") & ";Version=3;")
            C.Open()
            ' The columns come from an empty result first: untyped, they take numbers and text alike.
            For Each Q In {" LIMIT 0", ""}
                Using A As New System.Data.SQLite.SQLiteDataAdapter("SELECT * FROM [" & Table & "]" & Q, C)
                    A.Fill(DT)
                End Using
            Next
        End Using
        Return DT
    End Function

    ''' <summary>
    ''' Runs the report (see RunReport) and checks that it gave no error, staged a row of Table with a
    ''' value containing Expect, shows it in the viewer and in the PDF. Returns the staged rows.
    ''' </summary>
    Public Function ReportShows(Title As String, Table As String, Expect As String, Optional Fill As Action(Of ReportOptionsForm) = Nothing) As DataTable
        Dim N = Seen.Count
        Dim V = RunReport(Title, Fill)
        Dim Said = String.Join(vbLf, Seen.Skip(N))
        Assert.False(Said.Contains("An error has occurred"), Title & ": " & Said)
        Assert.True(V IsNot Nothing, Title & ": no viewer. " & Said)
        Dim DT = Staged(Table)
        Assert.True(DT.Rows.Cast(Of DataRow).Any(Function(r) r.ItemArray.Any(Function(x) Convert.ToString(x).Contains(Expect))), Title & ": no staged row with " & Expect & ". " & Said)
        Assert.Contains(Expect, V)
        Assert.Contains(Expect, ReportPdf())
        Return DT
    End Function

    ''' <summary>The last report run, written again by the program to a PDF file, as pdftotext reads it.</summary>
    Public Function ReportPdf() As String
        Dim F = IO.Path.Combine(IO.Path.GetTempPath(), "report-" & Guid.NewGuid().ToString("N") & ".pdf")
        Assert.True(Ui(Function() ShowReport(New ReportOptionsType With {.PDFFile = F}, True)), "ShowReport to PDF failed: " & SeenText())
        Dim T = PdfText(F, True)
        IO.File.Delete(F)
        Return T
    End Function

    ''' <summary>The text of a PDF file as pdftotext (poppler-utils) reads it, in its layout or not.</summary>
    Public Function PdfText(File As String, Optional Layout As Boolean = False) As String
        Dim P = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("pdftotext", If(Layout, "-layout ", "") & """" & File & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim T = P.StandardOutput.ReadToEnd()
        P.WaitForExit()
        Return T
    End Function
End Module

''' <summary>Mouse actions on a grid of the program, as a user makes them (the cells must be in view).</summary>
Friend Module GridMouse
    Public Sub ClickCell(G As TenTec.Windows.iGridLib.iGrid, Row As Integer, Col As Integer)
        Mouse(G, Row, Col, "OnMouseDown", "OnMouseUp")
    End Sub

    Public Sub DoubleClickCell(G As TenTec.Windows.iGridLib.iGrid, Row As Integer, Col As Integer)
        Mouse(G, Row, Col, "OnMouseDown", "OnMouseUp", "OnMouseDown", "OnMouseDoubleClick", "OnMouseUp")
    End Sub

    ''' <summary>Drags a cell with the left button to the same column of another row.</summary>
    Public Sub DragCell(G As TenTec.Windows.iGridLib.iGrid, FromRow As Integer, ToRow As Integer, Col As Integer)
        Mouse(G, FromRow, Col, "OnMouseDown")
        Mouse(G, ToRow, Col, "OnMouseMove", "OnMouseMove", "OnMouseUp")
    End Sub

    Private Sub Mouse(G As TenTec.Windows.iGridLib.iGrid, Row As Integer, Col As Integer, ParamArray Events() As String)
        Ui(Sub()
               Dim B = G.Cells(Row, Col).GetBounds()
               If Not G.ClientRectangle.Contains(B) Then
                   ' Scrolled out of view: brought into view as a user would before using it.
                   G.SetCurCell(Row, Col)
                   B = G.Cells(Row, Col).GetBounds()
               End If
               Dim E As New MouseEventArgs(MouseButtons.Left, 1, B.X + B.Width \ 2, B.Y + B.Height \ 2, 0)
               For Each M In Events
                   GetType(Control).GetMethod(M, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(G, {E})
               Next
           End Sub)
    End Sub
End Module

''' <summary>MainForm's background checks, run by its own timer.</summary>
Friend Module BackgroundChecks
    ''' <summary>Makes the check of this name due, so the timer runs it on one of its next ticks.</summary>
    Public Sub CheckDue(Name As String)
        Ui(Sub()
               Dim M = Application.OpenForms.OfType(Of MainForm).First()
               Dim L = CType(GetType(MainForm).GetField("MyChecks", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(M), List(Of MainForm.MyCheckClass))
               L.First(Function(c) c.CheckName = Name).LastActivated = Date.MinValue
           End Sub)
    End Sub

    ''' <summary>Lets the timers run until the condition holds (at most a few seconds).</summary>
    Public Function PumpUntil(Condition As Func(Of Boolean)) As Boolean
        For i = 1 To 20
            Pump(250)
            If Ui(Function() Condition()) Then Return True
        Next
        Return False
    End Function
End Module

''' <summary>What a user does in a list, a window and a grid: pick or open a record, press a button, type into a cell, answer a dialog, click a cell's "..." button.</summary>
Friend Module UserActions
    ''' <summary>In the last picklist opened, picks these records as its user does: ticks them in a multi-select list (or selects the one) and clicks Select.</summary>
    Public Sub Pick(ParamArray IDs() As Integer)
        Dim PL = Opened(Of PicklistForm)()
        Assert.True(PL IsNot Nothing, "No picklist open: " & Why())
        Ui(Sub()
               For Each id In IDs
                   PL.HighlightRecord(id, PL.IsMulti)
               Next
               PL.OKBut.PerformClick()
           End Sub)
    End Sub

    ''' <summary>Clicks a window's choose button and picks these records in the list it opens.</summary>
    Public Sub PickIn(B As Button, ParamArray IDs() As Integer)
        Ui(Sub() B.PerformClick())
        Pick(IDs)
    End Sub

    ''' <summary>In the list, chooses the record with this ID and clicks Edit.</summary>
    Public Sub EditRecord(PL As PicklistForm, ID As Integer)
        Ui(Sub()
               PL.HighlightRecord(ID, False)
               PL.EditBut.PerformClick()
           End Sub)
    End Sub

    ''' <summary>Opens the record from the list of this main menu item as its user does: search (when given), choose, Edit; the list is closed.</summary>
    Public Function OpenFromList(Of T As Form)(Item As String, ID As Integer, Optional Search As String = Nothing) As T
        Ui(Sub() MainOption(Item))
        Dim PL = Opened(Of PicklistForm)()
        If Search IsNot Nothing Then Ui(Sub() PL.SearchText.Text = Search)
        EditRecord(PL, ID)
        Ui(Sub() PL.Close())
        Return Opened(Of T)()
    End Function

    ''' <summary>Opens the list of this main menu item and clicks its New button.</summary>
    Public Function NewFromList(Of T As Form)(Item As String) As (List As PicklistForm, Details As T)
        Ui(Sub() MainOption(Item))
        Dim PL = Opened(Of PicklistForm)()
        Ui(Sub() PL.NewBut.PerformClick())
        Return (PL, Opened(Of T)())
    End Function

    ''' <summary>Clicks a button as the user does: first its tab is brought to the front.</summary>
    Public Sub Press(B As Button)
        Ui(Sub()
               Dim C As Control = B
               While C IsNot Nothing
                   If TypeOf C Is TabPage Then DirectCast(C.Parent, TabControl).SelectedTab = DirectCast(C, TabPage)
                   C = C.Parent
               End While
               B.PerformClick()
           End Sub)
    End Sub

    ''' <summary>Enters a value in a grid cell as a user does: the cell's editor opens, takes the text (or, in a list, the item with that text) and commits (as Enter does), so the grid's commit events run.</summary>
    Public Sub TypeInCell(G As TenTec.Windows.iGridLib.iGrid, r As Integer, c As Integer, Text As String)
        Ui(Sub()
               G.SetCurCell(r, c)
               Dim Flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
               G.GetType().GetMethod("StartEdit", Flags).Invoke(G, {G.Rows(r), G.Cols(c), Nothing, False})
               Dim Ed = CType(G.GetType().GetField("_editor", Flags).GetValue(G), Control)
               Dim CB = TryCast(Ed, ComboBox)
               If CB IsNot Nothing AndAlso CB.DropDownStyle = ComboBoxStyle.DropDownList Then CB.SelectedIndex = CB.Items.IndexOf(Text) Else Ed.Text = Text
               G.CommitEditCurCell()
           End Sub)
    End Sub

    ''' <summary>Double-clicks a control (e.g. takes the chosen item of a list box).</summary>
    Public Sub DoubleClick(C As Control)
        Ui(Sub() GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(C, {EventArgs.Empty}))
    End Sub

    ''' <summary>An answer for the program's input box: types this text and clicks OK.</summary>
    Public Function AnswerInput(Text As String) As Func(Of Form, Boolean)
        Return Function(F)
                   Dim Box = AllControls(F).OfType(Of TextBox).FirstOrDefault(Function(c) c.Visible AndAlso Not c.ReadOnly)
                   If Box Is Nothing Then Return False
                   Box.Text = Text
                   Return Click("OK")(F)
               End Function
    End Function

    ''' <summary>An answer for a file dialog: types this path as the file name and accepts.</summary>
    Public Function ChooseFile(Path As String) As Func(Of Form, Boolean)
        Return Function(F)
                   Dim Box = AllControls(F).OfType(Of ComboBox).FirstOrDefault(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                   If Box Is Nothing OrElse F.AcceptButton Is Nothing Then Return False
                   Box.Text = Path
                   F.AcceptButton.PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>Clicks the "..." button of a grid cell.</summary>
    Public Sub ClickEllipsis(G As TenTec.Windows.iGridLib.iGrid, r As Integer, c As Integer)
        RaiseGridEvent(G, "CellEllipsisButtonClick", New TenTec.Windows.iGridLib.iGEllipsisButtonClickEventArgs With {.RowIndex = r, .ColIndex = c})
    End Sub

    ''' <summary>Clicks a grid cell (e.g. a tick box that the window ticks itself).</summary>
    Private Sub RaiseGridEvent(G As TenTec.Windows.iGridLib.iGrid, Name As String, e As EventArgs)
        Ui(Sub()
               Dim H = CType(G.GetType().GetField(Name & "Event", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(G), [Delegate])
               H?.DynamicInvoke(G, e)
           End Sub)
    End Sub
End Module

''' <summary>When MainForm's timer last ran a background check.</summary>
Friend Module CheckRuns
    ''' <summary>The time the check of this name last ran (Date.MinValue while CheckDue's call waits).</summary>
    Public Function LastRun(Name As String) As Date
        Return Ui(Function()
                      Dim M = Application.OpenForms.OfType(Of MainForm).First()
                      Dim L = CType(GetType(MainForm).GetField("MyChecks", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(M), List(Of MainForm.MyCheckClass))
                      Return L.First(Function(c) c.CheckName = Name).LastActivated
                  End Function)
    End Function
End Module

''' <summary>What the program shows: the modal windows' texts, the open windows, a grid's cells, a list's rows.</summary>
Friend Module WhatIsShown
    Public Function SeenText() As String
        Return String.Join(vbLf, Seen)
    End Function

    ''' <summary>The modal windows' texts and the names of the open windows, for a failed assertion.</summary>
    Public Function Why() As String
        Return SeenText() & " | forms: " & String.Join(",", Ui(Function() Application.OpenForms.Cast(Of Form).Select(Function(f) f.Name).ToList()))
    End Function

    ''' <summary>The text of every cell of a grid, row by row ("|" between cells).</summary>
    Public Function GridTexts(G As TenTec.Windows.iGridLib.iGrid) As List(Of String)
        Return Ui(Function() Enumerable.Range(0, G.Rows.Count).Select(Function(r) String.Join("|", Enumerable.Range(0, G.Cols.Count).Select(Function(c) Convert.ToString(G.CellValues(r, c))))).ToList())
    End Function

    ''' <summary>The text of the files in this stand-in folder that contain Text.</summary>
    Public Function Found(Folder As String, Text As String) As List(Of String)
        Return IO.Directory.GetFiles(Folder).Select(Function(f) IO.File.ReadAllText(f)).Where(Function(t) t.Contains(Text)).ToList()
    End Function

    ''' <summary>The IDs of the rows that the list shows (column 0 holds the record ID).</summary>
    Public Function ShownIDs(PL As PicklistForm) As List(Of Integer)
        Return Ui(Function() Enumerable.Range(0, PL.TheGrid.Rows.Count).Where(Function(r) PL.TheGrid.Rows(r).Visible).Select(Function(r) CInt(PL.TheGrid.CellValues(r, 0))).ToList())
    End Function
End Module
