Imports System.Windows.Forms
Imports CamBam.UI

''' <summary>
''' The host calls InitPlugin when it loads the plug-in. The Plugins menu item opens MainWin:
''' the hidden one when there is one, else a new one. While the window is in use a click does
''' nothing.
''' </summary>
Public Class MyPlugin
    Public Shared WinOS As Boolean = Environment.OSVersion.Platform = PlatformID.Win32NT
    Public Shared InUse As Boolean
    Private Shared win As MainWin

    Public Shared Sub InitPlugin(ByVal ui As CamBamUI)
        Dim item As New ToolStripMenuItem("NumMove")
        AddHandler item.Click, AddressOf Plugin_Click
        ui.Menus.mnuPlugins.DropDownItems.Add(item)
    End Sub

    Private Shared Sub Plugin_Click(ByVal sender As Object, ByVal e As EventArgs)
        If InUse Then Exit Sub
        InUse = True
        If win Is Nothing OrElse win.IsDisposed Then
            win = New MainWin()
        End If
        win.Show()
    End Sub
End Class
