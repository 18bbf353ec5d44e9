Imports Muxxi.Data

Public Class UdrecTests
    ''' <summary>
    ''' A recording as PES files: Aufnahme.vpes with MPEG and AC3 audio beside it.
    ''' </summary>
    Private Shared Function PesProject(ByVal Type As ProjectType, ByVal Folder As String, ByVal WithAudio As Boolean) As Project
        ' Both audio PES files are written even when WithAudio is False, so they still lie beside
        ' Aufnahme.vpes; a.es and b.es stay as the byte references the tests compare against.
        Dim Audios() As String = {Media.Pes(Folder & "/Aufnahme.apes", Media.Mp2(Folder & "/a.es"), &HC0), _
                                  Media.Pes(Folder & "/Aufnahme2.apes", Media.Ac3(Folder & "/b.es"), &HBD)}
        ' NewProject marks the movie's input as ES; with WithAudio False an empty array leaves the
        ' movie with only its video file.
        Dim Project As Project = NewProject(Type, Folder & "/out", Media.Pes(Folder & "/Aufnahme.vpes", Media.Video(Folder & "/v.es"), &HE0), If(WithAudio, Audios, New String() {}))
        ' Switching to PES is what makes the queue run the PES to ES conversion before anything
        ' else.
        Project.Movies(0).InputType = InputType.PES
        ' The project text is the base of the output names the tests look for, such as
        ' Aufnahme.mpg and Aufnahme_Process.txt.
        Project.Text = "Aufnahme"
        Return Project
    End Function

    ''' <summary>
    ''' A second recording of the same video, Name.vpes in a folder of its own, without audio.
    ''' </summary>
    Private Shared Function SecondRecording(ByVal Folder As String, ByVal Name As String) As Movie
        ' A folder of its own lets this recording share the name Aufnahme.vpes with the first one
        ' without overwriting it.
        Directory.CreateDirectory(Folder & "/zwei")
        Dim Movie As New Movie()
        ' This reuses v.es, which PesProject writes, so PesProject must be called first.
        Movie.SetVideoFile = Media.Pes(Folder & "/zwei/" & Name & ".vpes", Folder & "/v.es", &HE0)
        Movie.InputType = InputType.PES
        Return Movie
    End Function

    ''' <summary>
    ''' Temp.Use and Temp.Folder are shared settings that the queue run reads.
    ''' </summary>
    Private Shared Function InTemp(ByVal Folder As String, ByVal Project As Project) As String
        Muxxi.Settings.Temp.Use = True
        Muxxi.Settings.Temp.Folder = Folder & "/temp"
        Try
            Return RunQueue(Project)
        Finally
            ' Finally switches Temp.Use back off even if the queue throws, so later tests do not
            ' inherit a temp folder.
            Muxxi.Settings.Temp.Use = False
        End Try
    End Function

    <Fact>
    Sub EsProjectWritesTheConvertedStreamsToTheOutputFolder()
        Dim Folder As String = NewFolder()
        Dim Project As Project = PesProject(ProjectType.ES, Folder, True)
        ' Each movie of the project is converted.
        Project.AddMovie(SecondRecording(Folder, "Auf"))
        Dim Log As String = RunQueue(Project)

        Assert.Contains("PES zu ES-Konvertierung abgeschlossen", Log)
        ' Each output file must equal the elementary stream that was wrapped into PES: video gets
        ' the number 01 and the two audios 02 and 03.
        Assert.Equal(File.ReadAllBytes(Folder & "/v.es"), File.ReadAllBytes(Folder & "/out/Aufnahme01.mpv"))
        Assert.Equal(File.ReadAllBytes(Folder & "/a.es"), File.ReadAllBytes(Folder & "/out/Aufnahme02.mp2"))
        Assert.Equal(File.ReadAllBytes(Folder & "/b.es"), File.ReadAllBytes(Folder & "/out/Aufnahme03.ac3"))
        ' The second movie's output takes its name from its own recording, so its video is
        ' Auf01.mpv.
        Assert.Equal(File.ReadAllBytes(Folder & "/v.es"), File.ReadAllBytes(Folder & "/out/Auf01.mpv"))
    End Sub

    <Fact>
    Sub MpgProjectGoesOnWithTheConvertedStreams()
        Dim Folder As String = NewFolder()
        Dim Log As String = InTemp(Folder, PesProject(ProjectType.MPG, Folder, True))

        Assert.Contains(": Aufnahme03.ac3", Log)
        Assert.Contains("Found 2 audio streams, 1 video streams", File.ReadAllText(Folder & "/out/Aufnahme_Process.txt"))
        Assert.True(File.Exists(Folder & "/out/Aufnahme.mpg"))
        ' The ES files of the conversion are deleted (Temp setting "Delete ES-Files").
        Assert.Empty(Directory.GetFiles(Folder & "/temp", "Aufnahme0*"))
    End Sub

    <Fact>
    Sub DvdOfRecordingsWhoseNamesBeginAlike()
        Dim Folder As String = NewFolder()
        Dim Project As Project = PesProject(ProjectType.DVD, Folder, True)
        ' Renaming makes this movie's name a prefix of the second movie's name, Aufnahme.
        Project.Movies(0).Text = "Auf"
        Project.AddMovie(SecondRecording(Folder, "Aufnahme"))

        ' Deleting the ES files of "Auf" after its mplex run leaves those of "Aufnahme".
        Assert.Contains("DVD-Struktur erstellt", InTemp(Folder, Project))
    End Sub

    <Fact>
    Sub VideoOnlyStreamGetsTheConvertedAudio()
        Dim Folder As String = NewFolder()
        ' No audio is added to the movie, yet the log counts one AC3 and one MP2 file.
        Dim Log As String = InTemp(Folder, PesProject(ProjectType.MPG, Folder, False))

        Assert.Contains("Anzahl der gefundenen AC3 Dateien: 1", Log)
        Assert.Contains("Anzahl der gefundenen MP2 Dateien: 1", Log)
        Assert.Contains("Found 2 audio streams, 1 video streams", File.ReadAllText(Folder & "/out/Aufnahme_Process.txt"))
    End Sub
End Class
