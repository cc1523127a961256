' A window that loads an image, shows it scaled to fit PictureBox1, and lets the user move a
' fixed-aspect selection box over it with the mouse. A click crops that region from the full-size
' bitmap, stretches it to the chosen output size, stamps a watermark when unregistered, then saves
' it and can set it as the desktop wallpaper. Loading runs from OpenFileDialog1_FileOk through
' ResizeOnScreenImage and resetSelectBox. Mouse moves run mousetracker and then drawRect, and the
' crop in PictureBox1_Click hands selectedimage to SaveFileDialog1_FileOk. All of these share the
' box fields xbox, ybox, wbox and hbox, kept in picture-box coordinates, and SELECT_BOX_RATIO,
' which every height derives from. The registered flag, set from the serial file at load, controls
' the watermark, the overlay text and the closing message.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.ComponentModel


Public Class main
    Inherits System.Windows.Forms.Form

    Public Const VERSION_NUMBER As String = " 1.26f"
    ''' <summary>
    ''' Shared, so one about form is built with VERSION_NUMBER when the type initialises.
    ''' about_Click shows it and OnTimer hides it.
    ''' </summary>
    Private Shared aboutform As New about(VERSION_NUMBER)
    Private Const DEFAULT_SAVE_FILE As String = "out"
    ''' <summary>
    ''' The serial file path, the number of characters summed and the target sum. registrationCheck
    ''' uses all three, and showSerialForm passes them to RegForm.
    ''' </summary>
    Public Const SERIAL_CODE_FILENAME = "./ser.dat"
    Public Const SERIAL_LENGTH = 5
    Public Const SERIAL_CHECKSUM = 388
    Private Const UNREGISTERED_MESSAGE As String = "You are using the free version of Wallpaper Creator"
    ''' <summary>
    ''' Not a Const, because outputratiobox_SelectedIndexChanged switches it to 1.6 or 1.25. Every
    ''' box and step height is a width divided by this value.
    ''' </summary>
    Private SELECT_BOX_RATIO As Double = 4 / 3 'Defualt box ratio
    Private Const BOX_START_WIDTH As Integer = 256
    Private Const BOX_START_HEIGHT As Integer = 192
    Private Const PEN_THICKNESS As Integer = 2
    Private Const DEFAULT_OPEN_FILTER As String = "Image Files(*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|All files (*.*)|*.*"
    Private Const DEFAULT_SAVE_FILTER As String = "JPEG(*.JPG)|*.JPG|Bitmap(*.BMP)|*.BMP|GIF(*.GIF)|*.GIF"
    ''' <summary>
    ''' Subtracted in mousetracker, on top of the form and picture box locations, to turn the screen
    ''' pointer position into picture coordinates.
    ''' </summary>
    Private Const FINE_TUNE_MOUSE_X As Integer = 3
    Private Const FINE_TUNE_MOUSE_Y As Integer = 22
    '*************************************************************************

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.Text = "Wallpaper Creator " & VERSION_NUMBER
        SaveFileDialog1.FileName = DEFAULT_SAVE_FILE
        LoadedImage = False
        minimised = False
        ' The starting box of 256 x 192 is 4:3, matching the default ratio and the default 1024 x
        ' 768 output.
        registered = False
        xbox = 0
        ybox = 0
        wbox = BOX_START_WIDTH
        hbox = BOX_START_HEIGHT

        'Load the watermark image from the embedded resources
        Dim resourceEntries As IDictionaryEnumerator
        ' Each resource entry's value is cast to Image and copied, so the watermark ends up as the
        ' image of the last entry read.
        Dim resourceReader As New System.Resources.ResourceReader(Me.GetType().Assembly.GetManifestResourceStream("WallpaperCreator.alsaren.resources"))
        resourceEntries = resourceReader.GetEnumerator()
        While resourceEntries.MoveNext()
            watermarkImage = New Bitmap(CType(resourceEntries.Value, Image))
        End While

    End Sub

    ''' <summary>
    ''' Shared by the button and the menu item. The actual loading happens in OpenFileDialog1_FileOk
    ''' while the dialog is open, so afterwards the box is only redrawn at its current place, and
    ''' drawRect does nothing if no image is loaded.
    ''' </summary>
    Private Sub OpenButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenButton.Click, OpenImage.Click

        OpenFileDialog1.Filter = DEFAULT_OPEN_FILTER
        OpenFileDialog1.ShowDialog()
        drawRect(New Rectangle(xbox, ybox, wbox, hbox))
        PictureBox1.Refresh()

    End Sub
    'Image variables--------------------------------------------------------
    Dim MyImage As Bitmap
    Dim displayImage As Bitmap
    Dim selectedimage As Bitmap
    Dim watermarkImage As Bitmap
    ''' <summary>
    ''' Gates drawRect and the crop in PictureBox1_Click. It becomes True only after a bitmap loads.
    ''' </summary>
    Dim LoadedImage As Boolean
    Dim minimised As Boolean
    ''' <summary>
    ''' Shared, so there is one flag for the process. It is read by drawRect, by the watermark step
    ''' and by the closing message.
    ''' </summary>
    Public Shared registered As Boolean
    '-------------------------------------------------------------------------

    Private Sub OpenFileDialog1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk

        Try

            ' The Bitmap constructor throws on a file it cannot read. MyImage then keeps its old
            ' value, but the Catch clears LoadedImage, so drawing and cropping stay off.
            MyImage = New Bitmap(OpenFileDialog1.FileName)
            LoadedImage = True
            ' The same 24 and 72 pixel margins are used in OnResize and CloseImage_Click to size
            ' the picture box from the form.
            PictureBox1.Size = New Size(Me.Size.Width - 24, Me.Size.Height - 72)
            ResizeOnScreenImage()
            resetSelectBox()

        Catch

            MessageBox.Show("This is not a valid image file", "Error Occured")
            LoadedImage = False

        End Try

    End Sub

    Private Sub ResizeOnScreenImage()

        ' Fits the image inside the picture box while keeping its aspect. Example: a 1600 x 1200
        ' image in a 776 x 400 box gives aspects 1.33 and 1.94, so the display is wider. The
        ' height stays 400 and the width becomes 1600 / (1200 / 400) = 533.
        If LoadedImage Then

            PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
            Dim Aspect As Double = MyImage.Size.Width / MyImage.Size.Height
            Dim DispAsp As Double = PictureBox1.Width / PictureBox1.Height
            Dim ScreenImageHeight, ScreenImageWidth As Integer
            Dim DisplayWiderThanImage As Boolean = DispAsp > Aspect

            If DisplayWiderThanImage Then
                ScreenImageHeight = PictureBox1.Height
                ScreenImageWidth = MyImage.Size.Width / (MyImage.Size.Height / PictureBox1.Height)
            End If
            If Not DisplayWiderThanImage Then
                ScreenImageWidth = PictureBox1.Width
                ScreenImageHeight = MyImage.Size.Height / (MyImage.Size.Width / PictureBox1.Width)
            End If
            ' Shrinking ClientSize to the fitted size makes PictureBox1.Width and Height match the
            ' shown image, which the box-to-pixel mapping in PictureBox1_Click relies on.
            PictureBox1.ClientSize = New Size(ScreenImageWidth, ScreenImageHeight)
            ' The floor applies only to the bitmap, after ClientSize is set, and keeps the Bitmap
            ' constructor away from zero sizes. StretchImage squeezes a larger bitmap into a
            ' smaller box.
            If (ScreenImageWidth < 4 Or ScreenImageHeight < 4) Then
                ScreenImageWidth = 4
                ScreenImageHeight = 4
            End If
            ' A scaled copy for the screen only. PictureBox1_Click crops from it instead of
            ' MyImage when it is the larger of the two.
            displayImage = New Bitmap(MyImage, ScreenImageWidth, ScreenImageHeight)
            PictureBox1.Image = displayImage

        End If

    End Sub

    'Event handlers for starting form----------------------------------------
    Private incrementw As Integer = 16
    ''' <summary>
    ''' The height step starts at 12, which is 16 / (4 / 3). The step menus and the ratio combo
    ''' recompute it from incrementw.
    ''' </summary>
    Private incrementh As Integer = 12
    ''' <summary>
    ''' The output size that the crop is stretched to. outputratiochange sets it.
    ''' </summary>
    Private outputwidth As Integer = 1024
    Private outputheight As Integer = 768
    '-------------------------------------------------------------------------

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)

        ' Every resize refits the image and sends the selection box back to the top-left at its
        ' starting size.
        PictureBox1.Size = New Size(Me.Size.Width - 24, Me.Size.Height - 72)
        ResizeOnScreenImage()
        resetSelectBox()
        ' h is the label's x position. The label and combo move only when the form is wider than
        ' 452. Example: at width 800 the label goes to 568 and the combo to 664.
        Dim h As Integer = Me.Size.Width - 232
        If h > 220 Then
            outputratiobox.Location = New System.Drawing.Point(Me.Size.Width - 136, 0)
            lbloutputres.Location = New System.Drawing.Point(h, 4)
        End If

    End Sub

    Private Sub BtnIncrease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Increase.Click, BtnIncrease.Click

        ' Grows only while the new size stays strictly inside the picture box. Height is
        ' recomputed from width, so incrementh only takes part in the test. Example: at 4:3, 256 +
        ' 16 = 272 wide and 272 / 1.333 = 204 high.
        If (hbox + incrementh) < PictureBox1.Size.Height And (wbox + incrementw) < PictureBox1.Size.Width Then
            wbox = wbox + incrementw
            hbox = wbox / SELECT_BOX_RATIO
        End If
        drawRect(New Rectangle(xbox, ybox, wbox, hbox))

    End Sub

    Private Sub BtnDecrease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Decrease.Click, BtnDecrease.Click

        ' Both sides must exceed their step before shrinking, so the box never reaches zero or a
        ' negative size.
        If hbox > incrementh And wbox > incrementw Then
            wbox = wbox - incrementw
            hbox = wbox / SELECT_BOX_RATIO
        End If
        drawRect(New Rectangle(xbox, ybox, wbox, hbox))

    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove

        mousetracker()

    End Sub

    Private Sub PictureBox1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseEnter

        If aboutform.Visible = False Then
            ' Focus lets the picture box receive MouseWheel events. It is skipped while the about
            ' form shows, so focus is not taken from it.
            PictureBox1.Focus()
        End If

    End Sub

    Private Sub PictureBox1_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseWheel

        ' One standard notch of 120 gives 120 / 72 = 1.67, which rounds to 2 pixels. A delta of 36
        ' or less rounds to 0 and changes nothing.
        Dim delta As Integer = e.Delta / 72
        If delta > 0 Then
            If (hbox + delta) < PictureBox1.Size.Height And (wbox + delta) < PictureBox1.Size.Width Then
                wbox = wbox + delta
                hbox = wbox / SELECT_BOX_RATIO
            End If
        ElseIf delta < 0 Then
            ' Shrinks only while both sides are larger than the step, so the width stays positive.
            If hbox > -delta And wbox > -delta Then
                wbox = wbox + delta
                hbox = wbox / SELECT_BOX_RATIO
            End If
        End If
        drawRect(New Rectangle(xbox, ybox, wbox, hbox))

    End Sub

    'Wait self draw box size to be set---------------------------------------
    Dim xbox As Integer
    Dim ybox As Integer
    Dim wbox As Integer
    Dim hbox As Integer
    '-------------------------------------------------------------------------

    Private Sub mousetracker()

        ' Centres the box on the pointer. The pointer's screen position has the form location, the
        ' picture location, the fine-tune offset and half the box size taken off it.
        xbox = MousePosition.X - ((PictureBox1.Location.X + Me.Location.X) + FINE_TUNE_MOUSE_X + (wbox / 2))
        ybox = MousePosition.Y - ((PictureBox1.Location.Y + Me.Location.Y) + FINE_TUNE_MOUSE_Y + (hbox / 2))

        ' Left and top are clamped first and right and bottom last, never below 0, so a box as wide
        ' or tall as the picture stays at its left or top edge.
        If xbox < 0 Then
            xbox = 0
        End If
        If ybox < 0 Then
            ybox = 0
        End If
        ' The right and bottom clamps leave a 2 pixel margin. Example: picture width 533 and wbox
        ' 256 give a largest xbox of 275.
        If xbox + wbox > PictureBox1.Size.Width Then
            xbox = Math.Max(PictureBox1.Size.Width - (wbox + 2), 0)
        End If
        If ybox + hbox > PictureBox1.Size.Height Then
            ybox = Math.Max(PictureBox1.Size.Height - (hbox + 2), 0)
        End If
        drawRect(New Rectangle(xbox, ybox, wbox, hbox))

    End Sub

    'Code to draw rectangle--------------------------------------------------
    Dim g As Graphics
    '-------------------------------------------------------------------------

    Private Sub drawRect(ByVal rect As Rectangle)

        ' Refresh wipes the previous outline, then the box is drawn straight onto the control
        ' surface. Anything drawn this way vanishes at the next repaint, which is why every change
        ' of the box calls this method again.
        If LoadedImage Then

            PictureBox1.Refresh()
            Dim g As Graphics = PictureBox1.CreateGraphics
            Dim pen1 As New Pen(Color.Black)
            pen1.Width = 1
            g.DrawRectangle(pen1, rect)
            ' The white outline is inset by 1 pixel inside the black one, so the box shows on both
            ' light and dark images.
            pen1.Color = Color.White
            rect.Width = rect.Width - 2
            rect.Height = rect.Height - 2
            rect.X = rect.X + 1
            rect.Y = rect.Y + 1
            g.DrawRectangle(pen1, rect)
            ' The notice is drawn in black at y 10 and in white at y 30, so one copy reads on any
            ' background. It appears on screen only, not in the saved image.
            If registered = False Then
                Dim drawBrush1 As SolidBrush = New SolidBrush(Color.Black)
                Dim fnt1 As Font = New Font("Arial", 8.25, FontStyle.Italic, GraphicsUnit.Point, CType(0, Byte))
                g.DrawString(UNREGISTERED_MESSAGE, fnt1, drawBrush1, 10, 10)
                drawBrush1.Color = Color.White
                g.DrawString(UNREGISTERED_MESSAGE, fnt1, drawBrush1, 10, 30)
                drawBrush1.Dispose()
                fnt1.Dispose()
            End If
            pen1.Dispose()
            g.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' Puts the box at the top-left with width 256 and a height set by the ratio. A picture
    ''' narrower than 256 gets a box half its width, and otherwise a picture shorter than the fixed
    ''' 192 gets one half its height. Example: width 200 gives 100 x 75 at 4:3.
    ''' </summary>
    Private Sub resetSelectBox()

        xbox = 0
        ybox = 0
        wbox = BOX_START_WIDTH
        hbox = wbox / SELECT_BOX_RATIO
        If BOX_START_WIDTH > PictureBox1.Size.Width Then 'Screen too small
            wbox = PictureBox1.Size.Width / 2
            hbox = wbox / SELECT_BOX_RATIO
        ElseIf BOX_START_HEIGHT > PictureBox1.Size.Height Then 'scrren too small
            hbox = PictureBox1.Size.Height / 2
            wbox = hbox * SELECT_BOX_RATIO
        End If


    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

        If LoadedImage Then

            ' When the image was enlarged to fit the screen, the crop comes from displayImage. The
            ' assignment stays in place for later clicks until another image is loaded.
            If MyImage.Size.Width < displayImage.Size.Width Or MyImage.Size.Height < displayImage.Size.Height Then
                MyImage = displayImage
            End If
            ' Maps the box to source pixels by proportion. Example: a 1600 wide image shown 533
            ' wide with wbox 256 gives 1600 * 256 / 533 = 768. The copied bitmap is then 4 pixels
            ' narrower and shorter than the mapped size.
            Dim selectboxw As Integer = MyImage.Width * (wbox / PictureBox1.Width)
            Dim selectboxh As Integer = MyImage.Height * (hbox / PictureBox1.Height)
            selectedimage = New Bitmap(selectboxw - 4, selectboxh - 4)
            Dim x As Integer = MyImage.Width * (xbox / PictureBox1.Width)
            Dim y As Integer = MyImage.Height * (ybox / PictureBox1.Height)

            ResizeProgress.Maximum = 100
            ResizeProgress.Value = 0
            ResizeProgress.Visible = True
            ResizeProgress.Location = New Point((PictureBox1.Width - ResizeProgress.Width) / 2, (PictureBox1.Height - ResizeProgress.Height) / 2)
            ' A pixel-by-pixel copy starting at the mapped x and y. The progress value depends
            ' only on xloop and reaches exactly 100 in the last column.
            For xloop = 0 To (selectboxw - 4 - 1)
                For yloop = 0 To (selectboxh - 4 - 1)
                    selectedimage.SetPixel(xloop, yloop, MyImage.GetPixel(x + xloop, y + yloop))
                    ResizeProgress.Value = (xloop * (selectboxh - 4 - 1) + (selectboxh - 4 - 1)) / ((selectboxw - 4) * (selectboxh - 4 - 1)) * 100
                Next yloop
            Next xloop
            ResizeProgress.Visible = False

            'Resize the image here
            ' Stretches the crop to the chosen output size whatever its own proportions are, so
            ' the box ratio must match the output ratio to avoid distortion.
            selectedimage = New Bitmap(selectedimage, outputwidth, outputheight)

            'add watermark
            If registered = False And watermarkImage.Width < selectedimage.Width And watermarkImage.Height < selectedimage.Height Then

                ' The watermark is copied at its own size into the top-left corner, after
                ' stretching. SetPixel replaces pixels outright, with no blending, and the copy
                ' happens only when the watermark fits inside the output in both directions.
                For xloop = 0 To watermarkImage.Width - 1
                    For yloop = 0 To watermarkImage.Height - 1
                        selectedimage.SetPixel(xloop, yloop, watermarkImage.GetPixel(xloop, yloop))
                    Next yloop
                Next xloop

            End If
            '----------------------------------------
            SaveFileDialog1.Filter = DEFAULT_SAVE_FILTER
            ' The file is written in SaveFileDialog1_FileOk. Cancelling leaves the cropped image
            ' in selectedimage unsaved until the next click replaces it.
            SaveFileDialog1.ShowDialog()

        End If

    End Sub

    Private Sub SaveFileDialog1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog1.FileOk

        ' Holds 0 for failed, 1 for saved and 2 for saved and set as wallpaper. It chooses which
        ' success message appears after the Try.
        Dim oneifsaved As Integer = 0
        Try
            Dim imf As ImageFormat
            ' FilterIndex is 1-based and follows the order of DEFAULT_SAVE_FILTER. Any other value
            ' falls back to JPEG.
            Select Case SaveFileDialog1.FilterIndex

                Case 1
                    imf = ImageFormat.Jpeg
                Case 2
                    imf = ImageFormat.Bmp
                Case 3
                    imf = ImageFormat.Gif
                Case Else
                    imf = ImageFormat.Jpeg

            End Select

            ' DefaultButton2 makes No the default. For wallpaper, a BMP is first written to the
            ' chosen path and handed to WallpaperChange.changeWallpaper. The same file is then
            ' overwritten in the chosen format.
            If MsgBox("would you like to set this image as your desktop wallpaper?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Set Wallpaper") = MsgBoxResult.Yes Then
                selectedimage.Save(SaveFileDialog1.FileName, ImageFormat.Bmp)
                WallpaperChange.changeWallpaper(SaveFileDialog1.FileName)
                selectedimage.Save(SaveFileDialog1.FileName, imf)
                oneifsaved = 2
                ' Exit Try skips the plain save below, so the file is written only by the
                ' wallpaper path.
                Exit Try
            End If
            selectedimage.Save(SaveFileDialog1.FileName, imf)
            oneifsaved = 1

        Catch
            MessageBox.Show("Writing the Image to disk failed", "Saving Failure...")
            oneifsaved = 0
        End Try
        ' No message is shown for 0, because the Catch has already reported the failure.
        If oneifsaved = 1 Then
            MessageBox.Show("Your selected image has been saved to disk", "Image Saved")
        ElseIf oneifsaved = 2 Then
            MessageBox.Show("The image was set as your desktop wallpaper and saved to disk", "Image Saved")
        End If

    End Sub

    Private Sub Quit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Quit.Click

        Application.Exit()

    End Sub

    'Resising rectangle--------------------------------------------------------

    Private Sub incx1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles incx1.Click

        ' The step menus set a width step from 4 to 64 and derive the height step from the current
        ' ratio, for example 64 / (4 / 3) = 48. Each handler sets the check marks itself.
        incrementw = 4
        incrementh = incrementw / SELECT_BOX_RATIO
        incx1.Checked = True
        incx2.Checked = False
        incx4.Checked = False
        incx8.Checked = False
        incx16.Checked = False

    End Sub

    Private Sub incx2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles incx2.Click

        incrementw = 8
        incrementh = incrementw / SELECT_BOX_RATIO
        incx1.Checked = False
        incx2.Checked = True
        incx4.Checked = False
        incx8.Checked = False
        incx16.Checked = False

    End Sub

    Private Sub incx4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles incx4.Click

        incrementw = 16
        incrementh = incrementw / SELECT_BOX_RATIO
        incx1.Checked = False
        incx2.Checked = False
        incx4.Checked = True
        incx8.Checked = False
        incx16.Checked = False

    End Sub

    Private Sub incx8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles incx8.Click

        incrementw = 32
        incrementh = incrementw / SELECT_BOX_RATIO
        incx1.Checked = False
        incx2.Checked = False
        incx4.Checked = False
        incx8.Checked = True
        incx16.Checked = False

    End Sub

    Private Sub incx16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles incx16.Click

        incrementw = 64
        incrementh = incrementw / SELECT_BOX_RATIO
        incx1.Checked = False
        incx2.Checked = False
        incx4.Checked = False
        incx8.Checked = False
        incx16.Checked = True

    End Sub

    ''' <summary>
    ''' Clears every ratio check mark. outputratiochange calls it, and its callers then check the
    ''' chosen item.
    ''' </summary>
    Private Sub resetcheckedratiomenus()

        M320.Checked = False
        M640.Checked = False
        M800.Checked = False
        M1024.Checked = False
        M1152.Checked = False
        M1280.Checked = False
        M1288.Checked = False
        M1440.Checked = False
        M1600.Checked = False
        M1680.Checked = False
        M1920.Checked = False
        M2048.Checked = False

    End Sub

    ''' <summary>
    ''' Sets only the output size used by the stretch in PictureBox1_Click. SELECT_BOX_RATIO and the
    ''' step sizes are left unchanged.
    ''' </summary>
    Private Sub outputratiochange(ByVal w As Integer, ByVal h As Integer)

        outputwidth = w
        outputheight = h
        resetcheckedratiomenus()

    End Sub

    ''' <summary>
    ''' The menu handlers set the output size, a check mark and the combo text, but none of them
    ''' changes SELECT_BOX_RATIO itself.
    ''' </summary>
    Private Sub M320_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M320.Click

        outputratiobox.Text = "320 x 240"
        outputratiochange(320, 240)
        M320.Checked = True

    End Sub

    Private Sub M640_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M640.Click

        outputratiochange(640, 480)
        M640.Checked = True
        outputratiobox.Text = "640 x 480"

    End Sub

    Private Sub M800_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M800.Click

        outputratiochange(800, 600)
        outputratiobox.Text = "800 x 600"
        M800.Checked = True

    End Sub

    Private Sub M1024_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M1024.Click

        outputratiochange(1024, 768)
        M1024.Checked = True
        outputratiobox.Text = "1024 x 768"

    End Sub

    Private Sub M1152_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M1152.Click

        outputratiochange(1152, 864)
        M1152.Checked = True
        outputratiobox.Text = "1152 x 864"

    End Sub

    Private Sub M1288_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M1288.Click

        outputratiochange(1280, 800)
        ' Resizes the box height for 1.6 from the current width, without changing SELECT_BOX_RATIO
        ' or redrawing.
        hbox = wbox / 1.6
        M1288.Checked = True
        outputratiobox.Text = "1280 x 800"

    End Sub

    Private Sub M1280_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M1280.Click

        outputratiochange(1280, 1024)
        M1280.Checked = True
        outputratiobox.Text = "1280 x 1024"

    End Sub

    Private Sub M1440_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M1440.Click

        outputratiochange(1440, 900)
        M1440.Checked = True
        outputratiobox.Text = "1440 x 900"

    End Sub

    Private Sub M1600_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M1600.Click

        outputratiochange(1600, 1200)
        M1600.Checked = True
        outputratiobox.Text = "1600 x 1200"

    End Sub

    Private Sub M1680_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M1680.Click

        outputratiochange(1680, 1050)
        M1680.Checked = True
        outputratiobox.Text = "1680 x 1050"

    End Sub

    Private Sub M1920_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M1920.Click

        outputratiochange(1920, 1440)
        M1920.Checked = True
        outputratiobox.Text = "1920 x 1440"

    End Sub

    Private Sub M2048_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M2048.Click

        outputratiochange(2048, 1536)
        M2048.Checked = True
        outputratiobox.Text = "2048 x 1536"

    End Sub

    Private Sub outputratiobox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles outputratiobox.SelectedIndexChanged

        ' Resets the ratio to 4:3 before matching the exact combo text. The 16:10 sizes switch it
        ' to 1.6 and 1280 x 1024 to 1.25. Text matching no entry keeps the previous output size at
        ' 4:3.
        SELECT_BOX_RATIO = 4 / 3
        resetcheckedratiomenus()
        If outputratiobox.Text = "320 x 240" Then
            outputratiochange(320, 240)
            M320.Checked = True
        End If
        If outputratiobox.Text = "640 x 480" Then
            outputratiochange(640, 480)
            M640.Checked = True
        End If
        If outputratiobox.Text = "800 x 600" Then
            outputratiochange(800, 600)
            M800.Checked = True
        End If
        If outputratiobox.Text = "1024 x 768" Then
            outputratiochange(1024, 768)
            M1024.Checked = True
        End If
        If outputratiobox.Text = "1152 x 864" Then
            outputratiochange(1152, 864)
            M1152.Checked = True
        End If
        If outputratiobox.Text = "1280 x 800" Then
            outputratiochange(1280, 800)
            M1288.Checked = True
            SELECT_BOX_RATIO = 1.6
        End If
        If outputratiobox.Text = "1280 x 1024" Then
            outputratiochange(1280, 1024)
            M1280.Checked = True
            SELECT_BOX_RATIO = 1.25
        End If
        If outputratiobox.Text = "1440 x 900" Then
            outputratiochange(1440, 900)
            M1440.Checked = True
            SELECT_BOX_RATIO = 1.6
        End If
        If outputratiobox.Text = "1600 x 1200" Then
            outputratiochange(1600, 1200)
            M1600.Checked = True
        End If
        If outputratiobox.Text = "1680 x 1050" Then
            outputratiochange(1680, 1050)
            M1680.Checked = True
            SELECT_BOX_RATIO = 1.6
        End If
        If outputratiobox.Text = "1920 x 1440" Then
            outputratiochange(1920, 1440)
            M1920.Checked = True
        End If
        If outputratiobox.Text = "2048 x 1536" Then
            outputratiochange(2048, 1536)
            M2048.Checked = True
        End If
        ' The height step and the box follow the new ratio. Example: 1440 x 900 gives a step of 16
        ' / 1.6 = 10 and a box of 256 x 160.
        incrementh = incrementw / SELECT_BOX_RATIO
        resetSelectBox()

    End Sub

    Private Sub main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Runs the serial check before the window shows, so the Register button and its separator
        ' line are hidden only when the check has already passed.
        registrationCheck()
        If registered Then
            Registerbtn.Visible = False
            line.Visible = False
        End If

    End Sub

    Private Sub registrationCheck()

        Try
            ' Reads the first six characters through legacy file number 1 and sums characters two
            ' to six. A missing file or shorter content throws, and the Catch shows the
            ' registration form, as a wrong sum does. Nothing here sets registered back to False.
            FileOpen(1, SERIAL_CODE_FILENAME, OpenMode.Input)
            Dim mysr1$ = InputString(1, 6)
            FileClose(1)
            If sumString(mysr1.Substring(1, SERIAL_LENGTH)) = SERIAL_CHECKSUM Then
                registered = True
                Exit Try
            End If
            showSerialForm()

        Catch
            showSerialForm()
        End Try

    End Sub

    Private Sub showSerialForm()
        ' Shown modeless, so registrationCheck returns at once. registered changes only through a
        ' later check, such as the Register button.
        Dim RegForm As New RegForm(SERIAL_CODE_FILENAME, SERIAL_LENGTH, SERIAL_CHECKSUM)
        RegForm.Show()
    End Sub

    Public Shared Function sumString(ByVal code As String) As Integer
        ' Adds the UTF-16 code of each character, so an empty string gives 0 and the order of
        ' characters does not matter. Example: "AB" gives 65 + 66 = 131.
        sumString = 0
        For i = 0 To code.Length - 1
            sumString += AscW(code(i))
        Next
    End Function


    'Shows the version information--------------------------------------------------------
    Public Shared Sub OnTimer(ByVal source As Object, ByVal e As EventArgs)
        ' Shared, with the source and EventArgs parameters of an event handler, and hides the
        ' shared about form.
        aboutform.Visible = False
    End Sub

    Private Sub about_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles about.Click

        aboutform.Visible = True
        aboutform.clickyes = True

    End Sub
    '------------------------------------------------------------------------------
    Private Sub CloseImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseImage.Click

        ' Placeholder 5 x 5 bitmaps replace the images. With LoadedImage False, drawRect and the
        ' crop both skip them.
        LoadedImage = False
        MyImage = New Bitmap(5, 5)
        selectedimage = New Bitmap(5, 5)
        displayImage = New Bitmap(5, 5)
        PictureBox1.Image = New Bitmap(5, 5)
        PictureBox1.Size = New Size(Me.Size.Width - 24, Me.Size.Height - 72)
        PictureBox1.Refresh()

    End Sub

    Private Sub main_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Shown on every close while unregistered, before the form is disposed.
        If registered = False Then
            MessageBox.Show("Please register this product, it wont cost a lot and you will be supporting some people with little money. Thanks, The Developement Team", " Nag Screen ")
        End If
        Me.Dispose()
    End Sub

    Private Sub RegisterBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Registerbtn.Click

        registrationCheck()

    End Sub

    Private Sub help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles help.Click

        ' Opens help.pdf, relative to the working directory, through the xdg-open command.
        System.Diagnostics.Process.Start("xdg-open", "help.pdf")

    End Sub

    Private Sub MaxSizeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaxSizeButton.Click
        ' Makes the box the full picture width with the ratio height, or limits it by the height
        ' when that is taller than the picture. Nothing is redrawn here, so the new box shows at
        ' the next mouse move.
        xbox = 0
        ybox = 0
        wbox = PictureBox1.Size.Width
        hbox = wbox / SELECT_BOX_RATIO
        If BOX_START_WIDTH > PictureBox1.Size.Width Then 'Screen too small
            wbox = PictureBox1.Size.Width
            hbox = wbox / SELECT_BOX_RATIO
        End If
        If hbox > PictureBox1.Size.Height Then 'Box taller than the picture
            hbox = PictureBox1.Size.Height
            wbox = hbox * SELECT_BOX_RATIO
        End If
    End Sub

End Class
