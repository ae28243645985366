''' <summary>
''' Keeps a small form centred just above another form without taking focus from it. Attaching
''' subscribes to that form's Move, Resize and FormClosing events, so any change repositions the
''' helper. When the attached form really closes, the helper closes and disposes itself. Closing the
''' helper first unsubscribes it.
''' </summary>
Public Class StepForm

    Private AttachedForm As Form = Nothing
    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Sub ShowAttachedForm()
        If AttachedForm IsNot Nothing Then AttachedForm.Focus()
    End Sub

    Public Sub New(ByVal NewAttachFrm As Form)
        MyBase.New()
        InitializeComponent()
        AttachToForm(NewAttachFrm)
    End Sub

    Public Sub AttachToForm(ByVal NewAttachFrm As Form)
        ' Detach from any previous form first so its events stop repositioning or closing this
        ' helper.
        RemoveHandlers()
        AttachedForm = NewAttachFrm
        If AttachedForm IsNot Nothing Then
            AddHandler AttachedForm.Move, AddressOf UpdatePosition
            AddHandler AttachedForm.Resize, AddressOf UpdatePosition
            AddHandler AttachedForm.FormClosing, AddressOf AttachedForm_Closing
            PositionHelperForm()
        End If
    End Sub

    Private Sub AttachedForm_Closing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        ' A cancelled close leaves the attached form open, so the helper stays too.
        If e.Cancel Then Return
        Me.Close()
        If Me IsNot Nothing Then Me.Dispose()
    End Sub
    Private Sub PositionHelperForm()
        If AttachedForm IsNot Nothing Then 'Attached form is still open
            Dim heightOffscreen As Integer = AttachedForm.Location.Y - Me.Height
            ' If the helper would go above y=0, push the attached form down; e.g. Y=30 and helper
            ' height 50 gives -20, so Top becomes 50 and a sizable form loses 20 in height.
            If heightOffscreen < 0 Then
                AttachedForm.Top -= heightOffscreen
                If AttachedForm.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable Then
                    AttachedForm.Height += heightOffscreen
                End If
            End If
            Me.Location = New Point(AttachedForm.Location.X + AttachedForm.Width / 2 - Me.Width / 2, AttachedForm.Location.Y - Me.Height)
        End If
    End Sub

    Private Sub UpdatePosition(ByVal sender As Object, ByVal e As EventArgs)
        PositionHelperForm()
    End Sub

    Private Sub RemoveHandlers()
        If AttachedForm IsNot Nothing Then
            RemoveHandler AttachedForm.Move, AddressOf UpdatePosition
            RemoveHandler AttachedForm.Resize, AddressOf UpdatePosition
            RemoveHandler AttachedForm.FormClosing, AddressOf AttachedForm_Closing
        End If
    End Sub


    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        RemoveHandlers()
        MyBase.OnFormClosing(e)
    End Sub
End Class
