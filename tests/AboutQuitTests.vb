''' <summary>
''' Drives the main form's About and Quit items: the About window must show the version and hide
''' when clicked, and Quit must end Application.Run after its one message is answered.
''' </summary>
<Collection("Windows Forms")>
Public Class AboutQuitTests

    <Fact>
    Public Sub AboutShowsTheVersionAndAClickHidesIt()
        FreshStart()
        Dim form As New WallpaperCreator.main()
        form.Show()
        form.about.PerformClick()
        Dim box = CType(Field(form, "aboutform"), WallpaperCreator.about)
        Assert.True(box.Visible)
        Assert.Equal("Version  1.26f", box.versionnum.Text)
        Raise(box, "OnClick", EventArgs.Empty)
        Assert.False(box.Visible)
    End Sub

    <Fact>
    Public Sub QuitEndsTheProgramAfterTheNagMessage()
        FreshStart()
        Dim form As New WallpaperCreator.main()
        Dim said As List(Of String) = Nothing
        ' Clicking Quit waits until Shown so it runs inside Application.Run's loop, where
        ' Answering can press OK on the message.
        AddHandler form.Shown, Sub() said = Answering(Sub() form.Quit.PerformClick(), Press("OK"))
        Application.Run(form)
        Assert.StartsWith("Please register this product", said.Single())
        Assert.True(form.IsDisposed)
    End Sub

End Class
