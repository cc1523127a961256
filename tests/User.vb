Imports System.Reflection

''' <summary>
''' What a user does to the program: answers the modal windows it opens, moves and clicks the
''' mouse, and works in a folder of its own. The forms' private state is read by name.
''' </summary>
Module User

    ''' <summary>
    ''' Runs act and answers each modal window that opens meanwhile with the next answer, from a
    ''' timer that ticks inside the window's own message loop. Returns what each window said; one
    ''' that opens with no answer left is closed and reported as unanswered.
    ''' </summary>
    Function Answering(ByVal act As Action, ByVal ParamArray answers() As Action(Of Form)) As List(Of String)
        Dim pending As New Queue(Of Action(Of Form))(answers)
        Dim said As New List(Of String)
        Dim ticker As Timer = Nothing
        ' Windows Forms does not tick a timer again while its Tick runs, so each answer hands the
        ' watch on to a new timer before it acts: the windows that its act opens are answered too.
        Dim watch As Action = Sub()
                                  ticker = New Timer With {.Interval = 50}
                                  AddHandler ticker.Tick, Sub(sender, e)
                                                              Dim shown = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                                                              If shown Is Nothing Then Return
                                                              CType(sender, Timer).Dispose()
                                                              watch()
                                                              Dim text = shown.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                                              said.Add(If(text Is Nothing, shown.Text, text.GetValue(shown)))
                                                              If pending.Count = 0 Then
                                                                  said.Add("unanswered")
                                                                  shown.Close()
                                                              Else
                                                                  pending.Dequeue()(shown)
                                                              End If
                                                          End Sub
                                  ticker.Start()
                              End Sub
        watch()
        Try
            act()
        Finally
            ticker.Dispose()
        End Try
        Return said
    End Function

    ''' <summary>Presses the button of that text.</summary>
    Function Press(ByVal button As String) As Action(Of Form)
        Return Sub(f) f.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick()
    End Function

    ''' <summary>Types a file name into an Open or Save dialog, picks the filter, and accepts.</summary>
    Function Choose(ByVal fileName As String, Optional ByVal filter As Integer = 1) As Action(Of Form)
        Return Sub(f)
                   Dim boxes = f.Controls.OfType(Of ComboBox)().Where(Function(c) c.GetType() Is GetType(ComboBox))
                   boxes.First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDownList).SelectedIndex = filter - 1
                   boxes.First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = fileName
                   f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
               End Sub
    End Function

    ''' <summary>Raises a control's event through its protected On method, as Windows Forms does.</summary>
    Sub Raise(ByVal control As Control, ByVal onEvent As String, ByVal e As EventArgs)
        control.GetType().GetMethod(onEvent, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, {e})
    End Sub

    ''' <summary>Puts the pointer over a point of the control and moves it there.</summary>
    Sub PointAt(ByVal control As Control, ByVal x As Integer, ByVal y As Integer)
        Cursor.Position = control.PointToScreen(New Point(x, y))
        Raise(control, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, x, y, 0))
    End Sub

    Function Field(ByVal owner As Object, ByVal name As String) As Object
        Return owner.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.NonPublic).GetValue(owner)
    End Function

    ''' <summary>
    ''' Starts afresh: disposes the windows an earlier test left open and works in a new empty
    ''' folder, as the program finds ./ser.dat there.
    ''' </summary>
    Function FreshStart() As String
        For Each form In Application.OpenForms.Cast(Of Form)().ToList()
            form.Dispose()
        Next
        Dim folder = Path.Combine(Path.GetTempPath(), "wc-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Environment.CurrentDirectory = folder
        Return folder
    End Function

    ''' <summary>A picture whose left half is red and right half blue, saved as BMP.</summary>
    Function NewPicture(ByVal width As Integer, ByVal height As Integer) As String
        Dim file = Path.Combine(Environment.CurrentDirectory, "picture.bmp")
        Using picture As New Bitmap(width, height), g = Graphics.FromImage(picture)
            g.Clear(Color.Blue)
            g.FillRectangle(Brushes.Red, 0, 0, width \ 2, height)
            picture.Save(file, Imaging.ImageFormat.Bmp)
        End Using
        Return file
    End Function

    ''' <summary>Shows the main form, leaves the Registration window its licence check opens, and
    ''' opens the picture through the Open button and its dialog.</summary>
    Function MainWithPicture(ByVal width As Integer, ByVal height As Integer) As WallpaperCreator.main
        Dim form As New WallpaperCreator.main()
        form.Show()
        Dim picture = NewPicture(width, height)
        Answering(Sub() form.OpenButton.PerformClick(), Choose(picture))
        Return form
    End Function

    ''' <summary>
    ''' Runs act with a desktop opener in place of xdg-open that records what it is asked to open
    ''' and the folder it is asked from; returns the two.
    ''' </summary>
    Function Opened(ByVal act As Action) As String()
        Dim opener = Path.Combine(Path.GetTempPath(), "wc-opener")
        Dim record = Path.Combine(opener, "opened")
        Directory.CreateDirectory(opener)
        File.Delete(record)
        File.WriteAllText(Path.Combine(opener, "xdg-open"), "#!/bin/sh" & vbLf & "printf '%s\n%s\n' ""$1"" ""$PWD"" > " & record & ".part && mv " & record & ".part " & record & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(opener, "xdg-open")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", opener & ":" & Environment.GetEnvironmentVariable("PATH"))
        act()
        Dim waited = Stopwatch.StartNew()
        While Not File.Exists(record) AndAlso waited.ElapsedMilliseconds < 10000
            Threading.Thread.Sleep(50)
        End While
        Return File.ReadAllLines(record)
    End Function

End Module
