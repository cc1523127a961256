''' <summary>
''' Collects a serial code and accepts it only when its length and its sumString checksum both match
''' the values given to the constructor. An accepted code is appended to the serial file and main is
''' marked registered. Pressing Enter in the serial box runs the same check as Button2: KeyDown
''' flags the key, and the KeyPress that follows consumes it and calls Button2_Click.
''' </summary>
Public Class RegForm
    Dim SERIAL_CODE_FILENAME As String
    Dim SERIAL_LENGTH As Integer
    Dim SERIAL_CHECKSUM As Integer
    ''' <summary>
    ''' Set by KeyDown and cleared by KeyPress, so the two events can act on the same Enter
    ''' keystroke.
    ''' </summary>
    Dim ReturnKeyPressed As Boolean

    Public Sub New(ByVal scf As String, ByVal sl As String, ByVal sc As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call


        Me.SERIAL_CODE_FILENAME = scf
        Me.SERIAL_LENGTH = sl
        Me.SERIAL_CHECKSUM = sc

        Me.SerialBox.AcceptsReturn = True
        Me.ReturnKeyPressed = False
    End Sub

    Private Sub SerialBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SerialBox.KeyDown
        ' Reset on every key, so only an Enter just before this KeyPress triggers submission.
        Me.ReturnKeyPressed = False
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            Me.ReturnKeyPressed = True
        End If
    End Sub

    Private Sub SerialBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles SerialBox.KeyPress
        If Me.ReturnKeyPressed Then
            ' Marking the event handled keeps the Enter character out of the box's text.
            e.Handled = True
            Me.ReturnKeyPressed = False
            Me.Button2_Click(Me, e)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Both tests must pass: with a length of 16, a 15-character entry fails even if its sum
        ' matches.
        If Me.SerialBox.Text.Length = SERIAL_LENGTH And WallpaperCreator.main.sumString(Me.SerialBox.Text) = SERIAL_CHECKSUM Then
            ' Append mode keeps codes saved earlier, and WriteLine writes this one as a quoted
            ' line through file number 1.
            FileOpen(1, SERIAL_CODE_FILENAME, OpenMode.Append, OpenAccess.Default)
            WriteLine(1, Me.SerialBox.Text)
            FileClose(1)
            WallpaperCreator.main.registered = True
            MessageBox.Show("Serial Code save to disc", "Success")
            Me.Close()
        Else
            MessageBox.Show("Serial Code appears to be invalid", "Error")
        End If
    End Sub

    Private Sub SerialBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SerialBox.TextChanged
    End Sub

    Private Sub purchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles purchase.Click
        Process.Start("xdg-open", "http://www.wallpaper-shop.example")
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click
    End Sub
End Class
