' Tracks one exclusive, app-wide operation. InitOp claims it by name, clears the cancel flag and,
' unless quiet, opens a status window. EndOp releases the name and disposes that window. While the
' operation runs, the Op* helpers send status and progress text to its window. OperationCancel
' sets a flag that long-running code polls through IsOpCancelled or WaitAndCheckForCancel. The
' module also stacks standalone status windows, checks the reply format of posted submissions, and
' starts Capricorn reconciliation from a chosen CSV file.
Imports Automation.Glob.GlobModule
Imports Automation.FormUtilModule
Imports Automation.INIModule
Imports Automation.MainModule
Imports Automation.MyInternetModule
Imports Automation.UtilModule

Module OpModule
    ''' <summary>
    ''' An empty string means no operation is running. InitOp refuses to start while it is
    ''' non-empty, and EndOp clears it.
    ''' </summary>
    Private CurrentOpName As String = "" ' used to control operation blocking for exclusivity
    Private CurrentOpForm As StatusForm = Nothing
    ''' <summary>
    ''' Only InitOp resets this, not EndOp, so a cancel stays visible after the operation ends until
    ''' the next InitOp.
    ''' </summary>
    Private OpCancelled As Boolean = False

    Public Function IsOpCancelled() As Boolean
        Return OpCancelled
    End Function

    Public Function OperationCancel(Optional ask As Boolean = True) As Boolean
        ' If already cancelled, it returns False without prompting, so a repeated request reports
        ' that nothing changed.
        If OpCancelled Then Return False
        If ask Then
            If Not YesNo("Are you sure you wish to cancel the current operation: " & CurrentOpName & "?",
                         "Cancel " & CurrentOpName & "?") Then Return False
        End If
        OpCancelled = True
        Return True
    End Function

    Public Function CurrentlyPerformingOperation() As Boolean
        If GetCurrentOpName() <> "" Then Return True
        Return False
    End Function

    Public Function GetCurrentOpName() As String
        Return CurrentOpName
    End Function

    Public Function CreateStatus(what As String) As StatusForm
        ' manage multiple statuses
        Dim f As List(Of StatusForm) = Application.OpenForms.OfType(Of StatusForm)().ToList
        Try
            Dim SF As New StatusForm
            SF.Text = what
            SF.StatusLabel.Text = what
            SF.SpecialStatusLabel.Text = ""
            SF.RecordLabel.Text = ""
            SF.Show()
            ' Each overlapping earlier window pushes the new one to just below it. For example, an
            ' existing window at Top 100 with Height 80 moves a new window from 100 to 180. Later
            ' windows in the list are checked against the moved position.
            For Each ThisStatus In f
                If SF.DesktopBounds.IntersectsWith(ThisStatus.DesktopBounds) Then
                    SF.Top = ThisStatus.Top + ThisStatus.Height
                End If
            Next
            SF.Refresh()
            Return SF
        Catch ex As Exception
            HandleException(ex, "while creating status", "", "CreateStatus")
            Return Nothing
        End Try
    End Function

    Public Sub NoStatus(SF As StatusForm)
        If SF Is Nothing Then Exit Sub
        SF.Dispose()
    End Sub

    Public Sub StatusTop(SF As StatusForm, IsTopMost As Boolean)
        ' TypeOf ... Is yields False for Nothing, so a null form is ignored here and in the other
        ' status helpers.
        If Not TypeOf SF Is StatusForm Then Exit Sub
        SF.TopMost = IsTopMost
    End Sub

    Public Sub OpTop(IsTopMost As Boolean)
        If Not TypeOf CurrentOpForm Is StatusForm Then Exit Sub
        CurrentOpForm.TopMost = IsTopMost
        ' Lowering the window also stops its status timer, and raising it again does not restart
        ' the timer.
        If Not IsTopMost Then CurrentOpForm.StatusTimer.Stop()
    End Sub

    Public Sub OpStatusUpdate(what As String, Optional AllowCancel As Boolean = False)
        If Not TypeOf CurrentOpForm Is StatusForm Then Exit Sub
        CurrentOpForm.StatusUpdate(what, AllowCancel)
    End Sub

    Public Sub OpSpecialStatusUpdate(what As String)
        If Not TypeOf CurrentOpForm Is StatusForm Then Exit Sub
        CurrentOpForm.SpecialStatusUpdate(what)
    End Sub

    Public Sub OpStatusProgressUpdate(p As Integer, m As Integer, Optional w As String = "records")
        If Not TypeOf CurrentOpForm Is StatusForm Then Exit Sub
        CurrentOpForm.StatusProgressUpdate(p, m, w, False)
    End Sub

    Public Sub StatusUpdate(SF As StatusForm, what As String, Optional AllowCancel As Boolean = False)
        If Not TypeOf SF Is StatusForm Then Exit Sub
        SF.StatusUpdate(what, AllowCancel)
    End Sub

    Public Sub SpecialStatusUpdate(SF As StatusForm, what As String)
        If Not TypeOf SF Is StatusForm Then Exit Sub
        SF.SpecialStatusUpdate(what)
    End Sub

    Public Sub StatusProgressUpdate(SF As StatusForm, progress As Integer, max_progress As Integer,
                                    Optional what As String = "records", Optional IsFile As Boolean = False)
        If Not TypeOf SF Is StatusForm Then Exit Sub
        SF.StatusProgressUpdate(progress, max_progress, what, IsFile)
    End Sub

    Public Function InitOp(what As String, Optional NeedSiteID As Boolean = False, Optional quiet As Boolean = False,
                           Optional IgnoreStatus As Boolean = False) As Boolean

        If GetCurrentOpName() <> "" Then
            If Not quiet Then
                MyMsgBox(GetCurrentOpName() & " currently in progress. You must wait for it to complete first. [Trying " &
                         "to Initialise " & what & "]", "Automation", False, "")
            End If
            Return False
        End If

        ' SiteID is checked only when requested. Unlike the busy check, this message shows even
        ' when quiet.
        If NeedSiteID = True AndAlso Not IsNumeric(SiteID) Then
            MyMsgBox("You must enter a valid SiteID in your settings first.", "Automation", False, "")
            Return False
        End If

        CurrentOpName = what
        OpCancelled = False
        ' Quiet operations get no status window, so the Op* update helpers do nothing for them.
        If Not quiet Then CurrentOpForm = CreateStatus("Initialising " & CurrentOpName & "...")

        Return True
    End Function

    Public Function GetCallingMethodName() As String
        ' Frame 0 is this function and frame 1 its caller, so frame 2 names the method that called
        ' the caller.
        Return New Diagnostics.StackTrace().GetFrame(2).GetMethod().Name
    End Function

    Public Sub EndOp(Optional quiet As Boolean = False)
        CurrentOpName = ""
        ' This also works for quiet operations, where CurrentOpForm is Nothing and only the name
        ' is cleared.
        If TypeOf CurrentOpForm Is StatusForm Then NoStatus(CurrentOpForm)
        CurrentOpForm = Nothing
    End Sub

    Public Function GetSubmission(URL As String, params As Dictionary(Of String, String), ByRef results As String()) _
        As Boolean

        Dim ret As String = MyPostURL(URL, params)

        ' The reply is split on line feeds and handed back through results whatever the outcome.
        ' Success needs at least three elements, with "*" first and "SUCCESS" second. For example,
        ' "*\nSUCCESS\n" gives three elements, l = 2, and True.
        results = Split(ret, vbLf)
        Dim l As Integer = UBound(results) - LBound(results)
        If Not IsArray(results) OrElse l < 2 Then
            Return False
        End If

        If results(0) <> "*" Then Return False
        If results(1) = "SUCCESS" Then Return True
        Return False
    End Function
#Region "Reconciliation Operations"
    Public Function DoCapricorn(Optional TheFile As String = "") As Boolean

        If Not ValidID(CapSupplierID) Then
            MyMsgBox("You must specify a Capricorn supplier in settings." & vbCrLf &
                     "Unable to do Capricorn Reconciliation.", "Automation", False, "")
            Return False
        End If

        ' The file dialog opens in the last folder used, or the application path if none is saved.
        Dim last_dir As String = GetIniVal("Config", "LastCapDir")
        If last_dir = "" Then last_dir = AppDotPath()

        Dim thefilepath As String = ""
        ' A supplied file is used only if it exists; otherwise the user picks one, and cancelling
        ' the dialog returns False.
        If TheFile <> "" AndAlso MyFileExists(TheFile) Then thefilepath = TheFile
        If thefilepath = "" Then thefilepath = FileDLG("Open Capricorn export file...", "*.csv", last_dir, 1, 4, 1,
                                                       GetMainFormRef())
        If thefilepath = "" Then Return False

        Dim thedir As String = IO.Path.GetDirectoryName(thefilepath)
        Dim thefilename As String = IO.Path.GetFileName(thefilepath)
        SetIniVal("Config", "LastCapDir", thedir)

        ' If processing fails, the form is closed and disposed and False is returned. If the
        ' lookup yields no CapForm, the function still returns True.
        Dim F = GetFormRefFromID(GoToUniqueForm(GetType(CapForm), False, 0))
        If TypeOf F Is CapForm Then
            If Not DirectCast(F, CapForm).ProcessCapricorn(thefilepath) Then
                F.Close()
                F.Dispose()
                Return False
            End If
        End If
        Return True
    End Function
#End Region

    ''' <summary>
    ''' A plain name/value pair of strings.
    ''' </summary>
    Public Class ResultType
        Public ResultName As String
        Public ResultValue As String

        Public Sub New(new_name As String, new_value As String)
            ResultName = new_name
            ResultValue = new_value
        End Sub
    End Class

    ''' <summary>
    ''' Checks the cancel flag every 500 ms and returns early once it is set. Otherwise it ends at
    ''' the first check after Seconds have passed, about ten delays for the default 5. Zero or a
    ''' negative value returns without waiting.
    ''' </summary>
    Public Async Function WaitAndCheckForCancel(Optional Seconds As Integer = 5) As Task
        Dim Watch As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        While Watch.Elapsed.TotalSeconds < Seconds
            Await Task.Delay(500)
            If IsOpCancelled() Then Exit While
        End While
    End Function

End Module
