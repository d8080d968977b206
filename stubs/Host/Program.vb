' Stand-in for the host program's part: the shortest example that loads the plug-in as the host
' does. It creates the host's main window, puts a small drawing in its file, calls
' MyPlugin.InitPlugin and runs the main window.
Imports System.Windows.Forms
Imports CamBam
Imports CamBam.CAD
Imports CamBam.Geom
Imports CamBam.UI

Public Module Program
    Public Function Start() As CamBamUI
        Dim ui As New CamBamUI()
        ui.ActiveView.CADFile.Add(New PolyRectangle(New Point3F(10, 10, 0), 20, 10))
        ui.ActiveView.CADFile.Add(New Polyline(New Point3F(50, 0, 0), New Point3F(60, 10, 0), New Point3F(70, 0, 0)))
        ui.ActiveView.RefreshView()
        ClassLibrary_nummove.MyPlugin.InitPlugin(ui)
        Return ui
    End Function

    Public Sub Main()
        Start()
        Application.Run(ThisApplication.TopWindow)
    End Sub
End Module
