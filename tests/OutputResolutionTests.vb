''' <summary>
''' Checks that picking an output resolution, from the menu or by typing into the combo box, sets
''' the output width and height, leaves one menu item checked and gives the box the new aspect
''' ratio.
''' </summary>
<Collection("Windows Forms")>
Public Class OutputResolutionTests

    Private Sub AssertOutput(ByVal form As WallpaperCreator.main, ByVal item As MenuItem, ByVal width As Integer, ByVal height As Integer, ByVal ratio As Double)
        Assert.Equal(width & " x " & height, item.Text)
        Assert.Equal({width, height}, {Field(form, "outputwidth"), Field(form, "outputheight")})
        Assert.Equal({item}, form.outputratio.MenuItems.Cast(Of MenuItem)().Where(Function(m) m.Checked))
        ' The ratio field is compared to 3 places but wbox / hbox only to 1, as whole-pixel sides
        ' round the ratio.
        Assert.Equal(ratio, CDbl(Field(form, "SELECT_BOX_RATIO")), 3)
        Assert.Equal(ratio, CInt(Field(form, "wbox")) / CInt(Field(form, "hbox")), 1)
    End Sub

    <Fact>
    Public Sub MenuAndComboSetTheOutputSizeOneCheckAndTheBoxRatio()
        FreshStart()
        Dim form As New WallpaperCreator.main()
        form.Show()
        form.M1600.PerformClick()
        AssertOutput(form, form.M1600, 1600, 1200, 4 / 3)
        form.M1440.PerformClick()
        AssertOutput(form, form.M1440, 1440, 900, 1.6)
        ' The same item twice: the combo text does not change, so its handler does not reset the box.
        form.M1288.PerformClick()
        form.M1288.PerformClick()
        AssertOutput(form, form.M1288, 1280, 800, 1.6)
        form.outputratiobox.Text = "1280 x 1024"
        AssertOutput(form, form.M1280, 1280, 1024, 1.25)
    End Sub

End Class
