''' <summary>
''' Covers the Registration window that the main form opens when shown: wrong serial codes, typed in
''' or read from ser.dat, are refused and leave the program unregistered, the purchase button opens
''' the shop address, and sumString adds character codes. FreshStart's empty folder means no ser.dat
''' exists unless a test writes it.
''' </summary>
<Collection("Windows Forms")>
Public Class RegistrationTests

    ''' <summary>Shows the main form, whose licence check opens the Registration window.</summary>
    Private Function Registration(ByVal form As WallpaperCreator.main) As WallpaperCreator.RegForm
        form.Show()
        Return Application.OpenForms.OfType(Of WallpaperCreator.RegForm)().Single()
    End Function

    <Fact>
    Public Sub WrongCodesAreRefusedAndNotWrittenByEnterOrTheButton()
        FreshStart()
        Dim form As New WallpaperCreator.main()
        Dim reg = Registration(form)
        reg.SerialBox.Text = "ABC"
        Dim said = Answering(Sub()
                                 ' Enter is raised as KeyDown and as a carriage-return KeyPress,
                                 ' yet the two must give one message, as only two are expected in
                                 ' all.
                                 Raise(reg.SerialBox, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                                 Raise(reg.SerialBox, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                             End Sub, Press("OK"))
        ' Five characters, as many as a right code, but of the wrong sum.
        reg.SerialBox.Text = "AAAAA"
        said.AddRange(Answering(Sub() reg.Button2.PerformClick(), Press("OK")))
        Assert.Equal({"Serial Code appears to be invalid", "Serial Code appears to be invalid"}, said)
        ' A refused code writes no ser.dat and leaves the shared registered flag false.
        Assert.False(File.Exists("ser.dat"))
        Assert.False(WallpaperCreator.main.registered)
        reg.Button1.PerformClick()
        Assert.True(reg.IsDisposed)
    End Sub

    <Fact>
    Public Sub BuyOpensTheShopAddress()
        FreshStart()
        Dim form As New WallpaperCreator.main()
        Dim reg = Registration(form)
        Assert.Equal("http://www.wallpaper-shop.example", Opened(Sub() reg.purchase.PerformClick())(0))
    End Sub

    <Fact>
    Public Sub ASerDatOfTheWrongSumOrTooShortOpensTheRegistrationWindowAgain()
        FreshStart()
        Dim form As New WallpaperCreator.main()
        Registration(form).Dispose()
        ' Each code is written with literal quotes on its own line, and each one must reopen the
        ' Registration window and keep the Register button visible.
        For Each code In {"""AAAAA""", """A"""}
            File.WriteAllText("ser.dat", code & vbCrLf)
            form.Registerbtn.PerformClick()
            Registration(form).Dispose()
            Assert.False(WallpaperCreator.main.registered)
            Assert.True(form.Registerbtn.Visible)
        Next
    End Sub

    <Fact>
    Public Sub SumStringAddsTheCharacterCodes()
        Assert.Equal(0, WallpaperCreator.main.sumString(""))
        ' "AB" sums to 65 + 66 = 131, and the empty string to 0.
        Assert.Equal(65 + 66, WallpaperCreator.main.sumString("AB"))
    End Sub

End Class
