Imports Muxxi.Data

Public Class MpgTests
    <Fact>
    Sub MpgProjectIsMuxedByMplexWithItsLogFiles()
        Dim Folder As String = NewFolder()
        ' The video's extension in upper case, as some recorders write it.
        Dim Project As Project = NewProject(ProjectType.MPG, Folder & "/out", Media.Video(Folder & "/Film_0.MPV"), Media.Mp2(Folder & "/Film_0.mp2"), Media.Ac3(Folder & "/Film_0.ac3"))
        Project.Text = "Film"

        Dim Log As String = RunQueue(Project)

        Assert.Contains("Muxx-Vorgang abgeschlossen", Log)
        ' More than 100000 bytes rules out an empty or header-only output for two seconds of video
        ' and two audio tracks.
        Assert.True(New FileInfo(Folder & "/out/Film_0.mpg").Length > 100000)
        ' With the default LOG setting, mplex's output goes to Film_Process.txt and the program's
        ' own log to Film_Muxxi.txt. Both sit in the output folder and are named after the project
        ' text "Film".
        Dim Mplex As String = File.ReadAllText(Folder & "/out/Film_Process.txt")
        ' Two audio streams and one video stream means the MP2 and the AC3 were both handed to
        ' mplex.
        Assert.Contains("Found 2 audio streams, 1 video streams", Mplex)
        ' mplex's first line is logged too.
        Assert.Contains("mplex version", Mplex)
        Assert.Contains("Erstelle 'Film_0.mpg'", File.ReadAllText(Folder & "/out/Film_Muxxi.txt"))
        ' The queue is worked off and its file is gone.
        Assert.False(File.Exists(Muxxi.Settings.Programm.XMLBatchFile.Replace("\", "/")))
    End Sub

    <Fact>
    Sub InvalidFilesStopTheirProjectAndTheNextOneRuns()
        Dim Folder As String = NewFolder()
        ' A .mpv of 5000 zero bytes is no video, and the second project has audio only. Each must
        ' stop with its own message while the third project still produces its MPG.
        File.WriteAllBytes(Folder & "/Bad_0.mpv", New Byte(4999) {})
        Dim Bad As Project = NewProject(ProjectType.MPG, Folder & "/bad", Folder & "/Bad_0.mpv")
        Dim NoVideo As Project = NewProject(ProjectType.MPG, Folder & "/novideo", Media.Mp2(Folder & "/Audio.mp2"))
        Dim Good As Project = NewProject(ProjectType.MPG, Folder & "/good", Media.Video(Folder & "/Good_0.mpv"))

        Good.Text = "Gut"
        ' LOG setting "Input": the log files go to the first movie's folder.
        Muxxi.Settings.LOG.Folder = Muxxi.Settings.LOG.SaveIn.Input
        Dim Log As String
        Try
            Log = RunQueue(Bad, NoVideo, Good)
        Finally
            Muxxi.Settings.LOG.Folder = Muxxi.Settings.LOG.SaveIn.Output
        End Try

        Assert.Contains("Die angegebenen Dateien können nicht verarbeitet werden!", Log)
        Assert.Contains("Es wurde keine gültige Video-Datei gefunden!", Log)
        Assert.True(File.Exists(Folder & "/good/Good_0.mpg"))
        ' With LOG set to Input, Gut_Muxxi.txt is written to the folder of the good project's
        ' video, not to its output folder "good".
        Assert.True(File.Exists(Folder & "/Gut_Muxxi.txt"))
    End Sub
End Class
