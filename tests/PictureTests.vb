''' <summary>
''' Exercises the selection box over an opened picture: fitting at the picture's aspect, following
''' the pointer, stepping its size by sensitivity or wheel, maximising, closing the image and
''' resizing the window. The box is read from the private xbox, ybox, wbox and hbox fields, and
''' every click runs through Answering, so a dialog a step opens shows up as an entry.
''' </summary>
<Collection("Windows Forms")>
Public Class PictureTests

    Private Function Box(ByVal form As WallpaperCreator.main) As Rectangle
        Return New Rectangle(Field(form, "xbox"), Field(form, "ybox"), Field(form, "wbox"), Field(form, "hbox"))
    End Function

    <Fact>
    Public Sub OpenFitsThePictureAtItsAspectAndRefusesAFileThatIsNoPicture()
        FreshStart()
        Dim form = MainWithPicture(800, 400)
        Dim shown = form.PictureBox1.ClientSize
        ' An 800 x 400 picture must show at 2:1, compared to one decimal place to allow rounding
        ' of the fitted size.
        Assert.Equal(2.0, shown.Width / shown.Height, 1)
        File.WriteAllText("notes.txt", "no picture")
        ' The dialog takes the text file's name, and the program then refuses its content with one
        ' message.
        Dim said = Answering(Sub() form.OpenButton.PerformClick(), Choose(Path.GetFullPath("notes.txt"), 2), Press("OK"))
        Assert.Equal({"Open", "This is not a valid image file"}, said)
    End Sub

    <Fact>
    Public Sub TheBoxFollowsThePointerInsideThePicture()
        FreshStart()
        Dim form = MainWithPicture(400, 300)
        PointAt(form.PictureBox1, 200, 150)
        Dim before = Box(form)
        PointAt(form.PictureBox1, 230, 170)
        ' Moving the pointer by (30, 20) inside the picture moves the box by the same offset.
        Assert.Equal(before.Location + New Size(30, 20), Box(form).Location)
        ' A point 200 pixels beyond the picture's bottom-right corner must still leave the box
        ' wholly inside it.
        PointAt(form.PictureBox1, form.PictureBox1.Width + 200, form.PictureBox1.Height + 200)
        Dim inside = Box(form)
        Assert.True(inside.X >= 0 AndAlso inside.Y >= 0 AndAlso inside.Right <= form.PictureBox1.Width AndAlso inside.Bottom <= form.PictureBox1.Height, inside.ToString())
    End Sub

    <Fact>
    Public Sub BoxSizeStepsBySensitivityAndKeepsTheRatioInsideThePicture()
        FreshStart()
        Dim form = MainWithPicture(400, 300)
        ' For a 400 x 300 picture the box starts at 256 x 192, a quarter of the 1024 x 768 output.
        Assert.Equal(New Size(256, 192), Box(form).Size)
        form.BtnIncrease.PerformClick()
        ' One increase adds 16 to the width and 12 to the height, keeping 4:3: 16 * 3 / 4 = 12.
        Assert.Equal(New Size(272, 204), Box(form).Size)
        form.Decrease.PerformClick()
        Assert.Equal(New Size(256, 192), Box(form).Size)
        Dim steps = {form.incx1, form.incx2, form.incx4, form.incx8, form.incx16}
        For i = 0 To 4
            steps(i).PerformClick()
            Dim width = Box(form).Width
            form.Increase.PerformClick()
            ' Sensitivity item i makes one step 4 << i pixels wide: 4, 8, 16, 32 and 64 for incx1
            ' to incx16, and only that item stays checked.
            Assert.Equal(width + (4 << i), Box(form).Width)
            Assert.Equal(CInt(Box(form).Width * 3 / 4), Box(form).Height)
            Assert.Equal({steps(i)}, steps.Where(Function(m) m.Checked))
        Next
        Dim before = Box(form).Width
        ' One wheel notch of +120 widens the box by 2 even with incx16 chosen, and -120 narrows it
        ' back.
        Raise(form.PictureBox1, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 10, 10, 120))
        Assert.Equal(before + 2, Box(form).Width)
        Raise(form.PictureBox1, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 10, 10, -120))
        Assert.Equal(before, Box(form).Width)
        form.MaxSizeButton.PerformClick()
        ' Max size may leave up to 4 pixels of the picture's width uncovered, while the height
        ' only has to fit.
        Assert.InRange(Box(form).Width, form.PictureBox1.Width - 4, form.PictureBox1.Width)
        Assert.InRange(Box(form).Height, 0, form.PictureBox1.Height)
    End Sub

    <Fact>
    Public Sub MakeMaxSizeOnAWidePictureStaysInsideAndCrops()
        FreshStart()
        Dim form = MainWithPicture(800, 200)
        ' The window is made Normal before sizing it, then the box is maximised over a picture
        ' four times as wide as tall.
        form.WindowState = FormWindowState.Normal
        form.Size = New Size(900, 500)
        form.MaxSizeButton.PerformClick()
        ' Pointing near the bottom edge must not push the box below the picture, and a click must
        ' open only the Save dialog.
        PointAt(form.PictureBox1, 100, form.PictureBox1.Height - 5)
        Dim inside = Box(form)
        Assert.True(inside.X >= 0 AndAlso inside.Y >= 0 AndAlso inside.Bottom <= form.PictureBox1.Height, inside.ToString())
        Dim said = Answering(Sub() Raise(form.PictureBox1, "OnClick", EventArgs.Empty), Press("Cancel"))
        Assert.Equal({"Save As"}, said)
    End Sub

    <Fact>
    Public Sub CloseImageStopsTheBoxAndTheCropUntilANewPictureOpens()
        FreshStart()
        Dim form = MainWithPicture(400, 300)
        form.CloseImage.PerformClick()
        ' The image held after closing is captured now, before a new picture replaces it, and must
        ' be 5 x 5.
        Dim picture = CType(form.PictureBox1.Image, Bitmap)
        PointAt(form.PictureBox1, 100, 100)
        ' With no picture open a click opens no window, so Answering returns an empty list.
        Assert.Empty(Answering(Sub() Raise(form.PictureBox1, "OnClick", EventArgs.Empty)))
        Assert.Equal(New Size(5, 5), picture.Size)
        Answering(Sub() form.OpenImage.PerformClick(), Choose(NewPicture(400, 300)))
        Assert.Equal({"Save As"}, Answering(Sub() Raise(form.PictureBox1, "OnClick", EventArgs.Empty), Press("Cancel")))
    End Sub

    <Fact>
    Public Sub ResizeRefitsThePictureResetsTheBoxAndMovesTheResolutionCombo()
        FreshStart()
        Dim form = MainWithPicture(400, 200)
        form.BtnIncrease.PerformClick()
        form.WindowState = FormWindowState.Normal
        form.Size = New Size(700, 500)
        Dim shown = form.PictureBox1.ClientSize
        Assert.Equal(2.0, shown.Width / shown.Height, 1)
        ' The refitted picture must fit within the window less 24 pixels of width and 72 of
        ' height.
        Assert.True(shown.Width <= 700 - 24 AndAlso shown.Height <= 500 - 72, shown.ToString())
        ' A resize puts the box back to 256 x 192 at the origin, undoing the earlier increase.
        Assert.Equal(New Rectangle(0, 0, 256, 192), Box(form))
        ' The combo and its label follow the right edge: 136 and 232 pixels left of the window's
        ' width.
        Assert.Equal(New Point(700 - 136, 0), form.outputratiobox.Location)
        Assert.Equal(New Point(700 - 232, 4), form.lbloutputres.Location)
    End Sub

End Class
