Imports Automation.Glob

Public Class MyBaseFormClass
    Inherits Form

    '##### Variables #####
    Public FormID As Integer = 0
    ''' <summary>
    ''' When the form whose FormID equals this value closes, this form is closed with it.
    ''' </summary>
    Public DependencyID As Integer = 0
    Public OriginalValues As New Dictionary(Of Control, String)
    Public FormReady As Boolean = False 'This is used to prevent parts of the form logic running out of order
    Public HaveGridChanges As Boolean = False
    Private HasActivated As Boolean = False
    Public IgnoreChanges As Boolean = False

    '##### Form Timer #####
    Public WithEvents FormTimer As New System.Windows.Forms.Timer
    Private Sub FormTimer_Tick(sender As Object, e As EventArgs) Handles FormTimer.Tick
        ' The timer stays stopped while DoFormTimer runs and the flag blocks re-entry, so slow
        ' work never overlaps or queues ticks. The next tick is timed from when the work ends.
        ' FormReady keeps it idle until the form is ready and once closing has begun.
        If Not IsDisposed AndAlso FormReady AndAlso Not _insideFormTimer Then
            _insideFormTimer = True
            FormTimer.Stop()
            DoFormTimer()
            If FormReady AndAlso Not IsDisposed Then FormTimer.Start()
            _insideFormTimer = False
        End If
    End Sub
    Dim _insideFormTimer As Boolean
    Public Sub ResetFormTimer()
        FormTimer.Stop()
        If FormTimer.Interval = 0 Then FormTimer.Interval = 1000
        FormTimer.Start()
    End Sub
    Public Sub BeginFormTimer(Optional Interval As Integer = 1000)
        FormTimer.Interval = Interval
        FormTimer.Start()
    End Sub
    Public Overridable Sub DoFormTimer()
    End Sub

    '##### New (Initialization) - Do NOT add new form details here, the form is not initialized at this point #####
    Sub New()
        InitializeComponent()
        ' Handlers are attached here rather than with Handles, so every derived form gets them.
        ' FormID is set now so other forms can point DependencyID at it.
        AddHandler Activated, AddressOf MyBaseForm_Activated
        AddHandler FormClosing, AddressOf MyBaseForm_FormClosing
        FormID = GetNewFormID()
    End Sub

    '##### Prep Me - initialize the form when it loads #####
    Public Overridable Sub PrepMe()
        'This is used to prepare the form before it is activated for the first time
    End Sub

    '##### Other Events #####
    Public Overridable Sub MyEvent(what As String, id As Object)
        'This is used to send messages/events between forms
    End Sub

    '##### Form Closing checks #####
    Public Overridable Sub ExtraFormClosingLogic()
        'This routine provides a way for a form to add additional logic to the FormClosing process
    End Sub
    Public Overridable Function ExtraCancelReason() As Boolean
        Return False 'This can be overridden by the form to provide additional cancel reasons
    End Function

    '##### Handle Input Form Closing #####
    Private Sub MyBaseForm_FormClosing(sender As Object, e As FormClosingEventArgs)
        'If the user clicks the X to close the form, or uses ALT+F4, both of which come along with a CloseReason.UserClosing
        If e.CloseReason = CloseReason.UserClosing AndAlso (Not GlobModule.ShuttingDown And Not GlobModule.IntCheckInProgress) Then
            'If the form needs to stop closing for some special reason (like the user clicked the X on the JobCardForm having cleared the status) do not close and exit
            If ExtraCancelReason() = True Then
                e.Cancel = True
                Exit Sub
            End If
            'If someone clicks the close button we check to see if there are changes on the screen and ask whether they really want to cancel
            If IgnoreChanges = False Then 'We set ignore changes when we know we can close the screen (like when we are exiting after saving!)
                If HoldItRightThere() Then   'Are there changes on the screen?
                    e.Cancel = True 'If there are changes we ask them if they want to lose the changes and if they cancel this closing we exit
                    Exit Sub
                End If
            End If
        End If

        'Do a final closing of the form before it closes
        '-----------------------------------------------
        ExtraFormClosingLogic()
        MyBaseFormFinalClosing()
    End Sub

    '##### Close Dependencies #####
    Private Sub CloseDependencies()
        ' Forms are collected first and closed afterwards, because closing a form removes it from
        ' Application.OpenForms. Each dependent runs its own final closing, so its own dependents
        ' close too. A failure on one does not stop the rest.
        Dim FormsToClose As New List(Of MyBaseFormClass)
        For Each NewForm As MyBaseFormClass In Application.OpenForms.OfType(Of MyBaseFormClass).ToList
            If NewForm.DependencyID = FormID Then FormsToClose.Add(NewForm)
        Next
        For Each NewForm As MyBaseFormClass In FormsToClose
            Try
                NewForm.Close()
            Catch ex As Exception

            End Try
        Next
        FormsToClose.Clear()
    End Sub


    '##### Final close tasks #####
    Private Sub MyBaseFormFinalClosing()
        ' Ticks are stopped first, so DoFormTimer cannot run during teardown.
        FormReady = False
        FormTimer.Stop()
        CloseDependencies()
        FormListRemove(FormID)
        RefreshFormList()
        DeRegisterForm(FormID)
        NetworkAccess(CType(GetInteger(Tag), PickMode), 0, False)
    End Sub

  
    '##### Input Form Closing - check for changed data Hold it right there and see if the user really wants to cancel their changes #####
    Private Function HoldItRightThere() As Boolean
        If GetChanges() <> "" Then
            If YesNo("This " & Text & " has been changed." & vbCrLf & vbCrLf & "If you cancel, these changes will not be saved." & vbCrLf & vbCrLf & "Are you sure you want to cancel?", "Lose changes?") = False Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    '##### Form Activated #####
    Private Sub MyBaseForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The baseline is taken on the first Activated, after Load, so values placed in controls
        ' while loading are not counted as edits. Later activations only refresh the list and run
        ' SpecialActivate.
        If HasActivated = False Then
            HasActivated = True
            SaveOriginalValues()

            'Add yourself to the open forms list (unless you are the main form)
            '-------------------------------------------------------------------
            If TypeOf Me Is MainForm Then
                DirectCast(Me, MainForm).FirstActivate()
            Else
                FormListAdd(FormID, Text)
            End If
        End If
        RefreshFormList()

        'Special activate tasks
        '----------------------
        If TypeOf Me Is JobCardForm Then DirectCast(Me, JobCardForm).SpecialActivate()
        If TypeOf Me Is BookingDetailsForm Then DirectCast(Me, BookingDetailsForm).SpecialActivate()
        If TypeOf Me Is JobCloseForm Then DirectCast(Me, JobCloseForm).SpecialActivate()
        If TypeOf Me Is OnlineRequestForm Then DirectCast(Me, OnlineRequestForm).SpecialActivate()
    End Sub

    '##### Save the original values of the controls when the form is activated - skip any controls with a blank Tag #####
    Public Sub SaveOriginalValues()
        OriginalValues.Clear()
        Dim AllControls As List(Of Control) = GetAllFormControls(Me)
        For Each NewControl As Control In AllControls
            If GetControlTagString(NewControl) <> "" Then
                ' A CheckBox is stored as "True" or "False" and compared as a string.
                If TypeOf NewControl Is TextBox Or TypeOf NewControl Is ComboBox Then OriginalValues.Add(NewControl, NewControl.Text)
                If TypeOf NewControl Is CheckBox Then OriginalValues.Add(NewControl, DirectCast(NewControl, CheckBox).Checked.ToString)
            End If
        Next
        AllControls.Clear()
        HaveGridChanges = False
    End Sub


    '################################################ FORM CONTROL CHANGES ################################################
    '######################################################################################################################

    '##### Get Changes to the form - returns a string of what's changed #####
    Function GetChanges(Optional SpecificThing As String = "") As String
        Dim ChangeList As String = ""
        'Iterate through the original values and compare them to the current values
        For Each Key As Control In OriginalValues.Keys
            ' SpecificThing is compared with the control Name only.
            If SpecificThing = "" Or Key.Name = SpecificThing Then          'If a specificThing is not supplied then assume we are checking all controls
                If TypeOf Key Is TextBox Or TypeOf Key Is ComboBox Then
                    If Key.Text <> OriginalValues.Item(Key) Then
                        If ChangeList <> "" Then ChangeList += vbCrLf
                        ChangeList += Key.Name & ": Old = " & OriginalValues.Item(Key) & " New = " & Key.Text
                    End If
                End If
                If TypeOf Key Is CheckBox Then
                    If DirectCast(Key, CheckBox).Checked.ToString <> OriginalValues.Item(Key) Then
                        If ChangeList <> "" Then ChangeList += vbCrLf
                        ChangeList += Key.Name & ": Old = " & OriginalValues.Item(Key) & " New = " & DirectCast(Key, CheckBox).Checked.ToString
                    End If
                End If
            End If
        Next
        'Also check the grid changes flag
        If SpecificThing = "" And HaveGridChanges Then
            If ChangeList <> "" Then ChangeList += vbCrLf
            ChangeList += "Changes to grid values"
        End If

        Return ChangeList
    End Function

    '##### Have Changes - returns TRUE if the screen has changed from when it was first loaded/saved - optionally supply the name of a specific TextBox or control TAG to check #####
    Public Function HaveChanges(Optional SpecificThing As String = "") As Boolean
        If GetChanges(SpecificThing) <> "" Then
            Return True
        Else
            Return False
        End If
    End Function

    '##### Check if only certain changes have been made and nothing else #####
    Public Function HaveTheseChangesOnly(SpecificThing1 As String, SpecificThing2 As String) As Boolean
        Dim ChangeFound As Boolean = False
        Dim OtherChangeFound As Boolean = False
        'Iterate through the original values and compare them to the current values
        For Each Key As Control In OriginalValues.Keys
            If TypeOf Key Is TextBox Or TypeOf Key Is ComboBox Then
                If Key.Text <> OriginalValues.Item(Key) Then
                    If Key.Name = SpecificThing1 Or Key.Name = SpecificThing2 Then
                        ChangeFound = True
                    Else
                        OtherChangeFound = True
                    End If
                End If
            End If
            If TypeOf Key Is CheckBox Then
                If DirectCast(Key, CheckBox).Checked.ToString <> OriginalValues.Item(Key) Then
                    If Key.Name = SpecificThing1 Or Key.Name = SpecificThing2 Then
                        ChangeFound = True
                    Else
                        OtherChangeFound = True
                    End If
                End If
            End If
        Next
        If HaveGridChanges = True Then OtherChangeFound = True
        If ChangeFound = True And OtherChangeFound = False Then
            Return True
        Else
            Return False
        End If
    End Function


    '################################################## Key Down toggle ###################################################
    '######################################################################################################################
    Private Sub MyBaseFormClass_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = My.Resources.ImageResource.automation_icon
        ' KeyPreview lets the form see F12 and Escape before the focused control does.
        Me.KeyPreview = True
    End Sub

    Private Sub MyBaseFormClass_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F12 Then
            ' Only direct children are searched, so a button inside a panel is not found and the
            ' key does nothing.
            For Each NewControl As Control In Me.Controls
                If TypeOf NewControl Is Button And NewControl.Name = "OKBut" Then
                    DirectCast(NewControl, Button).PerformClick()
                    Exit Sub
                End If
            Next
        End If
        If e.KeyCode = Keys.Escape Then
            For Each NewControl As Control In Me.Controls
                If TypeOf NewControl Is Button And NewControl.Name = "CancelBut" Then
                    DirectCast(NewControl, Button).PerformClick()
                    Exit Sub
                End If
            Next
        End If
    End Sub

End Class
