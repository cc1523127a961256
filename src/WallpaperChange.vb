' Sets the desktop wallpaper by passing an image path to the Windows SystemParametersInfo call.
' The call is asked to save the setting to the user profile and to broadcast the change to running
' windows.
Imports System.Runtime.InteropServices

Public Class Win32
    Public Const SPI_SETDESKWALLPAPER As Integer = 20
    Public Const SPIF_SENDCHANGE As Integer = &H4
    Public Const SPIF_SENDWININICHANGE As Integer = &H2
    Public Const SPIF_UPDATEINIFILE As Integer = &H1

    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Shared Function SystemParametersInfo(ByVal uAction As Integer, ByVal uParam As Integer, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpvParam As String, ByVal fuWinIni As Integer) As Boolean
    End Function
End Class 'Win32

Public Class WallpaperChange
    Public Shared Sub changeWallpaper(ByVal fileName As String)
        ' uParam is unused for this action and is passed as 0, and the three flags combine into
        ' one bitmask (1 Or 4 Or 2 = 7).
        Win32.SystemParametersInfo(Win32.SPI_SETDESKWALLPAPER, 0, fileName, Win32.SPIF_UPDATEINIFILE Or Win32.SPIF_SENDCHANGE Or Win32.SPIF_SENDWININICHANGE)
    End Sub 'changeWallpaper
End Class 'WallpaperChange
