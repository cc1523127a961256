Imports System.Drawing.Imaging

<Collection("Windows Forms")>
Public Class CropTests

    ''' <summary>Clicks the picture and answers the Save dialog and the "Set Wallpaper" question.</summary>
    Private Function CropAndSave(ByVal form As WallpaperCreator.main, ByVal fileName As String, ByVal filter As Integer, ByVal setWallpaper As String) As List(Of String)
        ' Answers in order the Save dialog (name and 1-based filter), the wallpaper question with
        ' the setWallpaper button, then the closing message with OK; any further window is closed
        ' and recorded as unanswered.
        Return Answering(Sub() Raise(form.PictureBox1, "OnClick", EventArgs.Empty), Choose(fileName, filter), Press(setWallpaper), Press("OK"))
    End Function

    <Fact>
    Public Sub CropSavesTheBoxedPartStretchedAndWatermarkedInTheChosenFormat()
        FreshStart()
        Dim form = MainWithPicture(300, 200)
        ' A box narrower than 200 screen pixels over the red left half.
        For i = 1 To 4
            form.BtnDecrease.PerformClick()
        Next
        Dim formats = {ImageFormat.Jpeg, ImageFormat.Bmp, ImageFormat.Gif}
        ' The filter number matches formats: 1 Jpeg, 2 Bmp, 3 Gif, so the file's extension, the
        ' chosen filter and the expected RawFormat all agree.
        For index = 1 To 3
            Dim file = Path.GetFullPath("crop." & formats(index - 1).ToString())
            Dim said = CropAndSave(form, file, index, "No")
            Assert.Equal({"Save As", "would you like to set this image as your desktop wallpaper?", "Your selected image has been saved to disk"}, said)
            Using saved As New Bitmap(file)
                Assert.Equal(formats(index - 1).Guid, saved.RawFormat.Guid)
                ' Whatever the box size, the saved image has the 1024 x 768 output size, since the
                ' output resolution is never changed here.
                Assert.Equal(New Size(1024, 768), saved.Size)
                ' Pixel (2, 2) must be near white from the watermark, while (600, 500) lies away
                ' from it and, as the box covers only red, must be strongly red.
                Dim watermark = saved.GetPixel(2, 2)
                Dim picture = saved.GetPixel(600, 500)
                Assert.True(watermark.R > 200 AndAlso watermark.G > 200 AndAlso watermark.B > 200, watermark.ToString())
                Assert.True(picture.R > 200 AndAlso picture.G < 60 AndAlso picture.B < 60, picture.ToString())
            End Using
        Next
        ' An indexed-colour GIF larger than its view, so the crop reads the original's pixels.
        Using picture As New Bitmap(NewPicture(800, 600))
            picture.Save("picture.gif", ImageFormat.Gif)
        End Using
        ' Only the last message is checked, so this save succeeds if the crop reads the larger
        ' indexed-colour original without error.
        Answering(Sub() form.OpenImage.PerformClick(), Choose(Path.GetFullPath("picture.gif")))
        Assert.Equal("Your selected image has been saved to disk", CropAndSave(form, Path.GetFullPath("gif.Jpeg"), 1, "No").Last())
    End Sub

    <Fact>
    Public Sub YesSetsTheSavedFileAsTheDesktopWallpaper()
        ' feh keeps the wallpaper it sets in ~/.fehbg.
        Dim home = FreshStart()
        ' Pointing HOME at this test's own folder puts the wallpaper record where it can be read
        ' back and keeps other tests' records away.
        Environment.SetEnvironmentVariable("HOME", home)
        Dim form = MainWithPicture(400, 300)
        Dim file = Path.GetFullPath("wallpaper.Jpeg")
        Dim said = CropAndSave(form, file, 1, "Yes")
        Assert.Equal("The image was set as your desktop wallpaper and saved to disk", said.Last())
        ' The path must appear in single quotes, as a whole quoted argument.
        Assert.Contains("'" & file & "'", IO.File.ReadAllText(Path.Combine(home, ".fehbg")))
    End Sub

    <Fact>
    Public Sub AWriteThatFailsIsReported()
        FreshStart()
        Dim form = MainWithPicture(400, 300)
        ' A 300-character name is longer than common file systems allow for one name, so the write
        ' fails; the failure message may come anywhere among the answers.
        Dim said = CropAndSave(form, New String("x"c, 300) & ".bmp", 2, "No")
        Assert.Contains("Writing the Image to disk failed", said)
    End Sub

End Class
