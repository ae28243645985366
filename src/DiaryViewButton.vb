''' <summary>
''' The diary's view buttons (Day, Week, Jobs, Tech, Tasks). With AutoCheck off only the diary's
''' Click handlers check them, and those handlers read Checked as it was before the click. Mono's
''' RadioButton turns Checked over on every click before Click is raised, whatever AutoCheck says,
''' so Checked is kept here and the button shows it again after the click.
''' </summary>
Public Class DiaryViewButton
    Inherits RadioButton

    Private IsChecked As Boolean

    Public Shadows Property Checked As Boolean
        Get
            Return IsChecked
        End Get
        Set(value As Boolean)
            IsChecked = value
            MyBase.Checked = value
        End Set
    End Property

    Protected Overrides Sub OnClick(e As EventArgs)
        MyBase.OnClick(e)
        MyBase.Checked = IsChecked
    End Sub
End Class
