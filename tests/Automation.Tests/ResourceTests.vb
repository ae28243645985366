''' <summary>
''' Checks that the program's windows and images load from their resources. The first test builds
''' and disposes every concrete Form type in the program's assembly and gathers each failure into a
''' list, so a single assertion names every window that broke. The second test reads every static
''' Bitmap or Icon property of the image resource class by reflection, checks their count and checks
''' that each one loads.
''' </summary>
<Collection("Program")>
Public Class ResourceTests
    ''' <summary>Every window of the program is made (its InitializeComponent reads its images and icons from its resources) and closed.</summary>
    <Fact>
    Public Sub EveryWindowFindsItsResources()
        Dim Program = GetType(MainForm).Assembly
        ' Abstract Form types are left out because Activator.CreateInstance cannot build them.
        Dim Forms = Program.GetTypes().Where(Function(t) GetType(Form).IsAssignableFrom(t) AndAlso Not t.IsAbstract).ToList()
        Dim Failed = Ui(Function()
                            Dim F As New List(Of String)
                            For Each T In Forms
                                Try
                                    ' StepForm is made for the window it is attached to.
                                    Using W = CType(If(T Is GetType(StepForm), New StepForm(Nothing), Activator.CreateInstance(T)), Form)
                                    End Using
                                Catch ex As Exception
                                    ' Activator.CreateInstance wraps a constructor's exception in
                                    ' a TargetInvocationException, so the inner message is the one
                                    ' that says what failed.
                                    F.Add(T.Name & ": " & If(ex.InnerException, ex).Message)
                                End Try
                            Next
                            Return F
                        End Function)
        Assert.Empty(Failed)
    End Sub

    <Fact>
    Public Sub EveryProgramImageIsThere()
        Dim Images = GetType(Global.Automation.My.Resources.ImageResource).GetProperties(Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).
            Where(Function(p) p.PropertyType Is GetType(Drawing.Bitmap) OrElse p.PropertyType Is GetType(Drawing.Icon)).ToList()
        ' The fixed count means that adding or removing an image resource makes this test fail
        ' until the number is updated.
        Assert.Equal(45, Images.Count)
        Assert.All(Images, Sub(p) Assert.NotNull(p.GetValue(Nothing)))
    End Sub
End Class
