''' <summary>
''' Sets the splash screen's version label from main's version number on load.
''' </summary>
Public NotInheritable Class ALSARENSplash

    Private Sub ALSARENSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Version.Text = "Version: " & main.VERSION_NUMBER
    End Sub

End Class
