' Sends log text to the shared LogDialog and, when Settings.Automatical.Modus is True, echoes it
' to the console. LogDialog must be assigned before any call, since each method dereferences it.
Imports Muxxi.UI

Namespace OUTPUT
Public Class LOG
#Region "Instance-Variables"
    Public Shared LogDialog As LogDialog
    Public Shared LOGFile As String
    Public Shared Out As System.IO.StreamWriter
#End Region
    Public Shared Sub WriteLine(ByVal Text As String, ByVal Icon As Images.Icon)
        If Settings.Automatical.Modus = True Then Console.WriteLine(Text)
        LogDialog.Write(Text, Icon)
    End Sub

    Public Shared Sub WriteLine(ByVal Format As String, ByVal Args() As String, ByVal Icon As Images.Icon)
        WriteLine(String.Format(Format, Args), Icon)
    End Sub

    Public Shared Sub EmptyLine()
        If Settings.Automatical.Modus = True Then Console.WriteLine()
        LogDialog.EmptyLine()
    End Sub
End Class
End Namespace
