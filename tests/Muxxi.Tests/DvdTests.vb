Imports Muxxi.Data

Public Class DvdTests
    ''' <summary>
    ''' Two movies with a German and an English audio track each.
    ''' </summary>
    Private Shared Function TwoMovies(ByVal Type As ProjectType, ByVal Folder As String) As Project
        ' Buttons named by "name", as for dvdauthor 0.6.10 and later.
        Muxxi.Settings.DVD.UseDVDauthor_0_6_10 = True
        ' The first movie comes from NewProject with video, MP2 and AC3. The second is built by
        ' hand with aspect 3 (16:9) and the same two audio kinds, MP2 added before AC3.
        Dim Project As Project = NewProject(Type, Folder & "/out", Media.Video(Folder & "/Erster_0.mpv"), Media.Mp2(Folder & "/Erster_0.mp2"), Media.Ac3(Folder & "/Erster_0.ac3"))
        Dim Movie As New Movie()
        Movie.SetVideoFile = Media.Video(Folder & "/Zweiter_0.mpv", 3)
        Movie.InputType = InputType.ES
        Movie.AddAudio(New Audio(Media.Mp2(Folder & "/Zweiter_0.mp2"), LanguageList.Standard))
        Movie.AddAudio(New Audio(Media.Ac3(Folder & "/Zweiter_0.ac3"), LanguageList.Standard))
        Project.AddMovie(Movie)
        Project.Text = "Zwei Filme"
        ' Audios(0) and Audios(1) are set on every movie; in the second movie these are the MP2
        ' and the AC3 added above, in that order.
        For Each Each_Movie As Movie In Project.Movies
            Each_Movie.Audios(0).Language = LanguageList.GetLanguageByCode("DE")
            Each_Movie.Audios(1).Language = LanguageList.GetLanguageByCode("EN")
        Next
        Return Project
    End Function

    <Fact>
    Sub DvdProjectMakesATitlesetPerMovie()
        Dim Folder As String = NewFolder()
        Dim Project As Project = TwoMovies(ProjectType.DVD, Folder)
        ' Movie 0 gets an explicit chapter list, which appears as "0,00:00:01" in the authoring
        ' XML. Movie 1 gets a chapter length and a film length of 1, whose chapters appear as
        ' "0,1:00".
        Project.Movies(0).ChapterDialog = "0,00:00:01"
        Project.Movies(1).ChapterLength = 1
        Project.Movies(1).FilmLength = 1
        ' An old file in VIDEO_TS shows whether the folder is emptied before authoring; without
        ' KeepDVDStructure it must be gone afterwards.
        Directory.CreateDirectory(Folder & "/out/VIDEO_TS")
        File.WriteAllText(Folder & "/out/VIDEO_TS/OLD.TXT", "")

        Dim Log As String = RunQueue(Project)

        Assert.Contains("DVD-Struktur erstellt", Log)
        ' Two movies give two titlesets, VTS_01 and VTS_02, each with its own IFO and first VOB.
        For Each Name As String In {"VIDEO_TS.IFO", "VIDEO_TS.BUP", "VTS_01_0.IFO", "VTS_01_1.VOB", "VTS_02_0.IFO", "VTS_02_1.VOB"}
            Assert.True(File.Exists(Folder & "/out/VIDEO_TS/" & Name), Name)
        Next
        Dim Xml As String = File.ReadAllText(Folder & "/out/dvdauthor.xml")
        Assert.Contains("<audio lang=""de"" />", Xml)
        Assert.Contains("chapters=""0,00:00:01""", Xml)
        Assert.Contains("chapters=""0,1:00""", Xml)
        ' The intermediate MPG files are deleted (Temp setting "Delete MPG-File").
        Assert.False(File.Exists(Folder & "/out/Erster_0.mpg"))
        Assert.False(File.Exists(Folder & "/out/VIDEO_TS/OLD.TXT"))
    End Sub

    <Fact>
    Sub DvdWithTitleMenuStartsWithTheMenu()
        Dim Folder As String = NewFolder()
        Dim Project As Project = TwoMovies(ProjectType.DVD, Folder)
        Project.CreateDVDMenu = True
        ' With KeepDVDStructure set, the old file in VIDEO_TS survives, unlike in the case above.
        Project.KeepDVDStructure = True
        Directory.CreateDirectory(Folder & "/out/VIDEO_TS")
        File.WriteAllText(Folder & "/out/VIDEO_TS/OLD.TXT", "")

        Dim Log As String = RunQueue(Project)

        Assert.True(File.Exists(Folder & "/out/VIDEO_TS/OLD.TXT"))
        Assert.Contains("DVD-Titel Menü erstellt...", Log)
        Assert.Contains("DVD-Struktur erstellt", Log)
        ' A non-empty VIDEO_TS.VOB shows that a menu was written into the video manager.
        Assert.True(New FileInfo(Folder & "/out/VIDEO_TS/VIDEO_TS.VOB").Length > 0)
        Dim Spumux As String = File.ReadAllText(Folder & "/out/spumux.xml")
        Assert.Contains("name=""Button 2""", Spumux)
        ' The authoring XML carries a jump to the root menu of titleset 2, the second movie.
        Assert.Contains("jump titleset 2 menu entry root;", File.ReadAllText(Folder & "/out/dvdauthor.xml"))
    End Sub

    <Fact>
    Sub TooManyMoviesForTheMenuGiveADvdWithoutMenu()
        Dim Folder As String = NewFolder()
        Dim Project As Project = TwoMovies(ProjectType.DVD, Folder)
        Project.CreateDVDMenu = True
        Dim Distance As Short = Muxxi.Settings.DVDMenu.MovieDistance
        ' A movie distance of 550 leaves no room for two movies on the menu, so the DVD is made
        ' without one. The old value is put back in Finally because the setting outlives this
        ' case.
        Muxxi.Settings.DVDMenu.MovieDistance = 550
        Try
            Dim Log As String = RunQueue(Project)

            Assert.Contains("Menü kann auf Grund der Filmanzahl nicht erstellt werden!", Log)
            Assert.Contains("DVD-Struktur erstellt", Log)
            ' No <menus> element shows the authoring XML was written without any menu.
            Assert.DoesNotContain("<menus>", File.ReadAllText(Folder & "/out/dvdauthor.xml"))
        Finally
            Muxxi.Settings.DVDMenu.MovieDistance = Distance
        End Try
    End Sub

    <Fact>
    Sub DvdMenuWithTheDefaultButtonNames()
        Dim Folder As String = NewFolder()
        Dim Project As Project = TwoMovies(ProjectType.DVD, Folder)
        Project.CreateDVDMenu = True
        ' The default names the buttons by "label", as a spumux older than 0.6.10 reads them.
        Muxxi.Settings.DVD.UseDVDauthor_0_6_10 = False

        Dim Log As String = RunQueue(Project)

        Assert.Contains("label=""Button 2""", File.ReadAllText(Folder & "/out/spumux.xml"))
        Assert.Contains("Projekt beendet: Ok", Log)
        Assert.True(New FileInfo(Folder & "/out/VIDEO_TS/VIDEO_TS.VOB").Length > 0)
    End Sub

    <Fact>
    Sub VobProjectMergesTheDvdIntoOneVob()
        Dim Folder As String = NewFolder()
        Dim Project As Project = TwoMovies(ProjectType.VOB, Folder)

        Dim Log As String = RunQueue(Project)

        Assert.Contains("VOB-Datei erstellt", Log)
        Dim Vob As New FileInfo(Folder & "/out/Erster_0.vob")
        ' The merged VOB is named after the first movie, Erster_0.vob.
        Assert.True(Vob.Length > 200000)
        ' The DVD structure made in Temp is deleted (Temp setting "Delete DVD-Structure").
        Assert.False(Directory.Exists(Folder & "/out/VIDEO_TS"))
    End Sub
End Class
