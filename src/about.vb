''' <summary>
''' Shows an about form whose version label reads "Version " plus the string given to the
''' constructor, set on load and again on each click. A click hides the form only when the public
''' clickyes flag is True, while losing focus hides it whatever the flag holds.
''' </summary>
Public Class about
    Public clickyes As Boolean = False
    Dim VERSION_NUMBER As String

    Public Sub New(ByVal ver As String)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        VERSION_NUMBER = ver
    End Sub

    Private Sub about_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        versionnum.Text = "Version " & VERSION_NUMBER
    End Sub

    Private Sub about_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        versionnum.Text = "Version " & VERSION_NUMBER
        If clickyes = True Then
            Me.Visible = False
        End If
    End Sub

    Private Sub about_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
        Me.Visible = False
    End Sub
End Class
