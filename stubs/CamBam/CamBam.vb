' Stand-in for the host CAD/CAM program's application API (CamBam, CamBam.Util): the main
' window, the log, the configuration's language and the text translation.
Imports System.Windows.Forms

Public Class ThisApplication
    Public Shared TopWindow As Form
    Friend Shared Log As TextBox

    Public Shared Sub AddLogMessage(ByVal level As Integer, ByVal text As String)
        AddLogMessage(text)
    End Sub

    Public Shared Sub AddLogMessage(ByVal text As String)
        Log.AppendText(text & Environment.NewLine)
    End Sub

    Public Shared Sub ClearLogMessages()
        Log.Clear()
    End Sub
End Class

Public Class CamBamConfig
    Public Shared Defaults As New CamBamConfig
    Public Language As String = "en"
End Class

Namespace Util

    ''' <summary>The host's default language leaves every text as it is.</summary>
    Public Class TextTranslation
        Public Shared Function Translate(ByVal text As String) As String
            Return text
        End Function

        Public Shared Sub Translate(ByVal control As Control)
        End Sub

        Public Shared Sub Translate(ByVal controls As Control.ControlCollection, ByVal language As String)
        End Sub
    End Class

End Namespace
