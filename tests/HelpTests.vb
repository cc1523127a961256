<Collection("Windows Forms")>
Public Class HelpTests

    <Fact>
    Public Sub HowToUseOpensHelpPdfFromTheWorkingFolder()
        ' The program starts in its build output folder, where help.pdf is copied.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        Dim form As New WallpaperCreator.main()
        Dim asked = Opened(Sub() form.help.PerformClick())
        Assert.Equal("help.pdf", asked(0))
        Assert.StartsWith("%PDF", File.ReadAllText(Path.Combine(asked(1), asked(0))))
    End Sub

End Class
