''' <summary>
''' Runs the program's entry point with command-line arguments while console output is captured into
''' a string, and checks three cases. A command line with no existing queue muxes its project. With
''' an existing queue it only appends to it. A missing value after an option prints the error and
''' writes no queue file. Main puts the original console writer back in Finally, so it is restored
''' even when RunMain throws.
''' </summary>
Public Class CommandLineTests
    Private Shared Function Main(ByVal ParamArray Args() As String) As String
        Dim Console As New StringWriter
        Dim Out As TextWriter = System.Console.Out
        System.Console.SetOut(Console)
        Try
            ' LOG.LogDialog is shared static state, so it is reset before every run.
            Muxxi.OUTPUT.LOG.LogDialog = Nothing
            RunMain(Args)
        Finally
            System.Console.SetOut(Out)
        End Try
        Return Console.ToString
    End Function

    <Fact>
    Sub CommandLineQueuesTheProjectAndClosesTheLogWhenDone()
        Dim Folder As String = NewFolder()
        Media.Video(Folder & "/Film_0.mpv")
        Dim Output As String = Main("-i", Folder & "/Film_0.mpv", "-o", "Ausgabe", "-chapter", "10", "-out", "MPG")

        Assert.Contains("Muxx-Vorgang abgeschlossen", Output)
        Assert.True(File.Exists(Folder & "/Ausgabe/Film_0.mpg"))
    End Sub

    <Fact>
    Sub CommandLineOnlyAppendsToAnExistingQueue()
        Dim Folder As String = NewFolder()
        Media.Video(Folder & "/Film_0.mpv")
        Dim Queue As String = Muxxi.Settings.Programm.XMLBatchFile
        Muxxi.OUTPUT.XMLBatchFile.Save(NewProject(Muxxi.Data.ProjectType.MPG, Folder, Folder & "/Film_0.mpv"), Queue)
        Try
            Main("-i", Folder & "/Film_0.mpv", "-o", "Ausgabe", "-out", "DVD")

            Dim Projects As ArrayList = Muxxi.OUTPUT.XMLBatchFile.Load(Queue)
            Assert.Equal(2, Projects.Count)
            Assert.Equal(Muxxi.Data.ProjectType.DVD, CType(Projects(1), Muxxi.Data.Project).Type)
            Assert.False(Directory.Exists(Folder & "/Ausgabe"))
        Finally
            ' Any backslash in the queue path is turned into a slash before deleting, so the path
            ' also resolves where the slash is the separator.
            File.Delete(Queue.Replace("\", "/"))
        End Try
    End Sub

    <Fact>
    Sub MissingValueAfterAnOptionPrintsTheError()
        Dim Output As String = Main("-o")
        Assert.Contains("Es ist ein Fehler aufgetreten!", Output)
        Assert.False(File.Exists(Muxxi.Settings.Programm.XMLBatchFile.Replace("\", "/")))
    End Sub
End Class
