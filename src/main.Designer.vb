Partial Class main

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(main))
        Me.OpenButton = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.BtnIncrease = New System.Windows.Forms.Button
        Me.BtnDecrease = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.OpenImage = New System.Windows.Forms.MenuItem
        Me.CloseImage = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.Quit = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.outputratio = New System.Windows.Forms.MenuItem
        Me.M320 = New System.Windows.Forms.MenuItem
        Me.M640 = New System.Windows.Forms.MenuItem
        Me.M800 = New System.Windows.Forms.MenuItem
        Me.M1024 = New System.Windows.Forms.MenuItem
        Me.M1152 = New System.Windows.Forms.MenuItem
        Me.M1288 = New System.Windows.Forms.MenuItem
        Me.M1280 = New System.Windows.Forms.MenuItem
        Me.M1440 = New System.Windows.Forms.MenuItem
        Me.M1600 = New System.Windows.Forms.MenuItem
        Me.M1680 = New System.Windows.Forms.MenuItem
        Me.M1920 = New System.Windows.Forms.MenuItem
        Me.M2048 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.incx1 = New System.Windows.Forms.MenuItem
        Me.incx2 = New System.Windows.Forms.MenuItem
        Me.incx4 = New System.Windows.Forms.MenuItem
        Me.incx8 = New System.Windows.Forms.MenuItem
        Me.incx16 = New System.Windows.Forms.MenuItem
        Me.Increase = New System.Windows.Forms.MenuItem
        Me.Decrease = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.Registerbtn = New System.Windows.Forms.MenuItem
        Me.line = New System.Windows.Forms.MenuItem
        Me.help = New System.Windows.Forms.MenuItem
        Me.about = New System.Windows.Forms.MenuItem
        Me.outputratiobox = New System.Windows.Forms.ComboBox
        Me.lbloutputres = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.MaxSizeButton = New System.Windows.Forms.Button
        Me.ResizeProgress = New System.Windows.Forms.ProgressBar
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OpenButton
        '
        Me.OpenButton.Image = CType(resources.GetObject("OpenButton.Image"), System.Drawing.Image)
        Me.OpenButton.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.OpenButton.Location = New System.Drawing.Point(8, 0)
        Me.OpenButton.Name = "OpenButton"
        Me.OpenButton.Size = New System.Drawing.Size(27, 24)
        Me.OpenButton.TabIndex = 0
        Me.OpenButton.Tag = "Open Image"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.LightYellow
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(8, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(600, 408)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'BtnIncrease
        '
        Me.BtnIncrease.Image = CType(resources.GetObject("BtnIncrease.Image"), System.Drawing.Image)
        Me.BtnIncrease.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.BtnIncrease.Location = New System.Drawing.Point(152, 0)
        Me.BtnIncrease.Name = "BtnIncrease"
        Me.BtnIncrease.Size = New System.Drawing.Size(26, 24)
        Me.BtnIncrease.TabIndex = 2
        Me.BtnIncrease.Tag = "Increase size"
        '
        'BtnDecrease
        '
        Me.BtnDecrease.Image = CType(resources.GetObject("BtnDecrease.Image"), System.Drawing.Image)
        Me.BtnDecrease.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.BtnDecrease.Location = New System.Drawing.Point(192, 0)
        Me.BtnDecrease.Name = "BtnDecrease"
        Me.BtnDecrease.Size = New System.Drawing.Size(26, 24)
        Me.BtnDecrease.TabIndex = 3
        Me.BtnDecrease.Tag = "Decrease size"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem6, Me.MenuItem9})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.OpenImage, Me.CloseImage, Me.MenuItem4, Me.Quit})
        Me.MenuItem1.Text = "&File"
        '
        'OpenImage
        '
        Me.OpenImage.Index = 0
        Me.OpenImage.Text = "&Open Image"
        '
        'CloseImage
        '
        Me.CloseImage.Index = 1
        Me.CloseImage.Text = "&Close Image"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.Text = "-"
        '
        'Quit
        '
        Me.Quit.Index = 3
        Me.Quit.Text = "&Quit"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 1
        Me.MenuItem6.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.outputratio, Me.MenuItem7, Me.Increase, Me.Decrease})
        Me.MenuItem6.Text = "&Edit"
        '
        'outputratio
        '
        Me.outputratio.Index = 0
        Me.outputratio.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.M320, Me.M640, Me.M800, Me.M1024, Me.M1152, Me.M1288, Me.M1280, Me.M1440, Me.M1600, Me.M1680, Me.M1920, Me.M2048})
        Me.outputratio.Text = "&Output Ratio"
        '
        'M320
        '
        Me.M320.Index = 0
        Me.M320.Text = "320 x 240"
        '
        'M640
        '
        Me.M640.Index = 1
        Me.M640.Text = "640 x 480"
        '
        'M800
        '
        Me.M800.Index = 2
        Me.M800.Text = "800 x 600"
        '
        'M1024
        '
        Me.M1024.Checked = True
        Me.M1024.Index = 3
        Me.M1024.Text = "1024 x 768"
        '
        'M1152
        '
        Me.M1152.Index = 4
        Me.M1152.Text = "1152 x 864"
        '
        'M1288
        '
        Me.M1288.Index = 5
        Me.M1288.Text = "1280 x 800"
        '
        'M1280
        '
        Me.M1280.Index = 6
        Me.M1280.Text = "1280 x 1024"
        '
        'M1440
        '
        Me.M1440.Index = 7
        Me.M1440.Text = "1440 x 900"
        '
        'M1600
        '
        Me.M1600.Index = 8
        Me.M1600.Text = "1600 x 1200"
        '
        'M1680
        '
        Me.M1680.Index = 9
        Me.M1680.Text = "1680 x 1050"
        '
        'M1920
        '
        Me.M1920.Index = 10
        Me.M1920.Text = "1920 x 1440"
        '
        'M2048
        '
        Me.M2048.Index = 11
        Me.M2048.Text = "2048 x 1536"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 1
        Me.MenuItem7.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.incx1, Me.incx2, Me.incx4, Me.incx8, Me.incx16})
        Me.MenuItem7.Text = "Image &Box sensitivity"
        '
        'incx1
        '
        Me.incx1.Index = 0
        Me.incx1.Text = "Increment in multiples of &1"
        '
        'incx2
        '
        Me.incx2.Index = 1
        Me.incx2.Text = "Increment in multiples of &2"
        '
        'incx4
        '
        Me.incx4.Checked = True
        Me.incx4.Index = 2
        Me.incx4.Text = "Increment in multiples of &4"
        '
        'incx8
        '
        Me.incx8.Index = 3
        Me.incx8.Text = "Increment in multiples of &8"
        '
        'incx16
        '
        Me.incx16.Index = 4
        Me.incx16.Text = "Increment in multiples of 1&6"
        '
        'Increase
        '
        Me.Increase.Index = 2
        Me.Increase.Text = "&Increase Size"
        '
        'Decrease
        '
        Me.Decrease.Index = 3
        Me.Decrease.Text = "&Decrease Size"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 2
        Me.MenuItem9.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Registerbtn, Me.line, Me.help, Me.about})
        Me.MenuItem9.Text = "&Help"
        '
        'Registerbtn
        '
        Me.Registerbtn.Index = 0
        Me.Registerbtn.Text = "&Register WC Now"
        '
        'line
        '
        Me.line.Index = 1
        Me.line.Text = "-"
        '
        'help
        '
        Me.help.Index = 2
        Me.help.Text = "&How to use WC"
        '
        'about
        '
        Me.about.Index = 3
        Me.about.Text = "&About WC"
        '
        'outputratiobox
        '
        Me.outputratiobox.Items.AddRange(New Object() {"320 x 240", "640 x 480", "800 x 600", "1024 x 768", "1152 x 864", "1280 x 800", "1280 x 1024", "1440 x 900", "1600 x 1200", "1680 x 1050", "1920 x 1440", "2048 x 1536"})
        Me.outputratiobox.Location = New System.Drawing.Point(488, 0)
        Me.outputratiobox.MaxDropDownItems = 10
        Me.outputratiobox.Name = "outputratiobox"
        Me.outputratiobox.Size = New System.Drawing.Size(121, 21)
        Me.outputratiobox.TabIndex = 4
        Me.outputratiobox.Text = "1024 x 768"
        '
        'lbloutputres
        '
        Me.lbloutputres.BackColor = System.Drawing.Color.Transparent
        Me.lbloutputres.Location = New System.Drawing.Point(392, 4)
        Me.lbloutputres.Name = "lbloutputres"
        Me.lbloutputres.Size = New System.Drawing.Size(96, 16)
        Me.lbloutputres.TabIndex = 5
        Me.lbloutputres.Text = "Output Resolution"
        Me.lbloutputres.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(56, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Change Box Size"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MaxSizeButton
        '
        Me.MaxSizeButton.Location = New System.Drawing.Point(244, 0)
        Me.MaxSizeButton.Name = "MaxSizeButton"
        Me.MaxSizeButton.Size = New System.Drawing.Size(112, 24)
        Me.MaxSizeButton.TabIndex = 7
        Me.MaxSizeButton.Text = "Make Max Size"
        Me.MaxSizeButton.UseVisualStyleBackColor = True
        '
        'ResizeProgress
        '
        Me.ResizeProgress.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ResizeProgress.Location = New System.Drawing.Point(152, 208)
        Me.ResizeProgress.Name = "ResizeProgress"
        Me.ResizeProgress.Size = New System.Drawing.Size(232, 23)
        Me.ResizeProgress.TabIndex = 8
        Me.ResizeProgress.Visible = False
        '
        'main
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(616, 453)
        Me.Controls.Add(Me.ResizeProgress)
        Me.Controls.Add(Me.MaxSizeButton)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbloutputres)
        Me.Controls.Add(Me.outputratiobox)
        Me.Controls.Add(Me.BtnDecrease)
        Me.Controls.Add(Me.BtnIncrease)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.OpenButton)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "main"
        Me.Text = "Corrected at runtime"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents M320 As System.Windows.Forms.MenuItem
    Friend WithEvents M800 As System.Windows.Forms.MenuItem
    Friend WithEvents M1024 As System.Windows.Forms.MenuItem
    Friend WithEvents M1152 As System.Windows.Forms.MenuItem
    Friend WithEvents M1280 As System.Windows.Forms.MenuItem
    Friend WithEvents M1288 As System.Windows.Forms.MenuItem
    Friend WithEvents M1440 As System.Windows.Forms.MenuItem
    Friend WithEvents M1600 As System.Windows.Forms.MenuItem
    Friend WithEvents M1680 As System.Windows.Forms.MenuItem
    Friend WithEvents M1920 As System.Windows.Forms.MenuItem
    Friend WithEvents M2048 As System.Windows.Forms.MenuItem
    Friend WithEvents incx16 As System.Windows.Forms.MenuItem

    Friend WithEvents OpenButton As System.Windows.Forms.Button
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents about As System.Windows.Forms.MenuItem
    Friend WithEvents help As System.Windows.Forms.MenuItem
    Friend WithEvents Decrease As System.Windows.Forms.MenuItem
    Friend WithEvents Increase As System.Windows.Forms.MenuItem
    Friend WithEvents Quit As System.Windows.Forms.MenuItem
    Friend WithEvents CloseImage As System.Windows.Forms.MenuItem
    Friend WithEvents OpenImage As System.Windows.Forms.MenuItem
    Friend WithEvents incx8 As System.Windows.Forms.MenuItem
    Friend WithEvents incx4 As System.Windows.Forms.MenuItem
    Friend WithEvents incx2 As System.Windows.Forms.MenuItem
    Friend WithEvents incx1 As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents BtnIncrease As System.Windows.Forms.Button
    Friend WithEvents BtnDecrease As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents outputratiobox As System.Windows.Forms.ComboBox
    Friend WithEvents M640 As System.Windows.Forms.MenuItem
    Friend WithEvents outputratio As System.Windows.Forms.MenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbloutputres As System.Windows.Forms.Label
    Friend WithEvents Registerbtn As System.Windows.Forms.MenuItem
    Friend WithEvents line As System.Windows.Forms.MenuItem
    Friend WithEvents MaxSizeButton As System.Windows.Forms.Button
    Friend WithEvents ResizeProgress As System.Windows.Forms.ProgressBar

End Class
