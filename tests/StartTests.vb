''' <summary>
''' Runs the whole program through its application object, watched by a timer in the same message
''' loop: the splash must show the version and close after at least three seconds, then the main
''' window opens, titled with the version, along with a visible Registration window. Closing the
''' main form answers its one registration message with OK, which ends the run.
''' </summary>
<Collection("Windows Forms")>
Public Class StartTests

    <Fact>
    Public Sub StartShowsTheSplashThreeSecondsThenTheMainWindowAndTheRegistrationWindow()
        FreshStart()
        Dim started = Stopwatch.StartNew()
        Dim splash As WallpaperCreator.ALSARENSplash = Nothing
        Dim splashText As String = Nothing
        Dim splashGoneAt As Long = 0
        Dim form As WallpaperCreator.main = Nothing
        Dim said As List(Of String) = Nothing
        ' Watches the program from inside its message loop, as the start runs it.
        Dim watch As New Timer With {.Interval = 50}
        AddHandler watch.Tick, Sub()
                                   If splash Is Nothing Then
                                       splash = Application.OpenForms.OfType(Of WallpaperCreator.ALSARENSplash)().FirstOrDefault()
                                       If splash IsNot Nothing Then splashText = splash.Version.Text
                                   ElseIf splash.IsDisposed AndAlso form Is Nothing Then
                                       splashGoneAt = started.ElapsedMilliseconds
                                       form = Application.OpenForms.OfType(Of WallpaperCreator.main)().Single()
                                       watch.Stop()
                                       said = Answering(Sub() form.Close(), Press("OK"))
                                   End If
                               End Sub
        watch.Start()
        Dim program As New WallpaperCreator.My.MyApplication()
        program.Run(New String() {})
        watch.Dispose()
        Assert.Equal("Version:  1.26f", splashText)
        ' The splash must stay at least 3000 ms; the 20-second ceiling allows for the 50 ms
        ' polling and a slow start.
        Assert.InRange(splashGoneAt, 3000, 20000)
        Assert.Equal("Wallpaper Creator  1.26f", form.Text)
        Assert.True(form.IsDisposed)
        Assert.Single(Application.OpenForms.OfType(Of WallpaperCreator.RegForm)().Where(Function(f) f.Visible))
        Assert.False(WallpaperCreator.main.registered)
        Assert.StartsWith("Please register this product", said.Single())
    End Sub

End Class
