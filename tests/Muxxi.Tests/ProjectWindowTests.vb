Imports Muxxi.Data
Imports Muxxi.UI

Public Class ProjectWindowTests
    ''' <summary>
    ''' Starts the program into its project window, runs Action there and closes the window.
    ''' </summary>
    Private Shared Sub InProjectWindow(ByVal Action As Action(Of ProjectDialog))
        Dim Failure As Exception = Nothing
        WhenShown(Of ProjectDialog)(Sub(Dialog)
                                        Try
                                            Action(Dialog)
                                        Catch ex As Exception
                                            Failure = ex
                                        End Try
                                        Dialog.DialogResult = DialogResult.Cancel
                                    End Sub)
        RunMain()
        If Failure IsNot Nothing Then Throw New Exception("in the project window", Failure)
    End Sub

    Private Shared Function Item(ByVal Dialog As ProjectDialog, ByVal Index As Integer) As ProjectListItem
        Return Dialog.ProjectList.Controls(Index)
    End Function

    <Fact>
    Sub EachProjectKeepsItsValues()
        InProjectWindow(Sub(Dialog)
                            Dialog.btnNewProject.PerformClick()
                            Assert.Equal(2, Dialog.ProjectList.Items.Count)
                            Dialog.txtProjectName.Text = "Zweites"
                            Dialog.optMPG.Checked = True
                            Dialog.txtFilmLength.Text = "90"
                            Dialog.txtFilmLength.Text = "neunzig"
                            Dialog.cbxGenerateIDD.Checked = True
                            Dialog.updVsplit.Value = 3

                            Click(Item(Dialog, 0))
                            Assert.StartsWith("Projekt ", Dialog.txtProjectName.Text)
                            Assert.True(Dialog.optDVD.Checked)
                            Assert.Equal("210", Dialog.txtFilmLength.Text)
                            Assert.False(Dialog.cbxGenerateIDD.Checked)

                            Click(Item(Dialog, 1))
                            Assert.Equal("Zweites", Dialog.txtProjectName.Text)
                            Assert.True(Dialog.optMPG.Checked)
                            ' A length that is no number leaves the last one.
                            Assert.Equal("90", Dialog.txtFilmLength.Text)
                            Assert.True(Dialog.cbxGenerateIDD.Checked)
                            Assert.Equal(3, Dialog.updVsplit.Value)
                            Dim Project As Project = Item(Dialog, 1).Project
                            Assert.Equal(ProjectType.MPG, Project.Type)
                            Assert.Equal(90, Project.Movies(0).FilmLength)

                            Dialog.btnDelProject.PerformClick()
                            Assert.Equal(1, Dialog.ProjectList.Items.Count)
                        End Sub)
    End Sub

    <Fact>
    Sub ProjectNameIsTakenFromTheStream()
        Dim Folder As String = NewFolder()
        Dim Video As String = Media.Video(Folder & "/Tatort_0.mpv")
        InProjectWindow(Sub(Dialog)
                            ' The default stream name is not taken.
                            Dim Name As String = Dialog.txtProjectName.Text
                            Dialog.btnActualizeName.PerformClick()
                            Assert.Equal(Name, Dialog.txtProjectName.Text)

                            Dialog.StreamTree.AddVideo(Video, New MultiMediaFile.ScanFile(Video).VideoInfo, False)
                            Dialog.btnActualizeName.PerformClick()
                            Assert.Equal("Tatort_0 " & Now.ToString("yyyy-MM-dd"), Dialog.txtProjectName.Text)
                            Assert.Equal(Folder & "\DVD", Dialog.txtOutput.Text)
                            ' ES input cannot give ES output.
                            Assert.False(Dialog.optES.Enabled)
                        End Sub)
    End Sub
    Private Shared Sub Menu(ByVal Tree As StreamTree, ByVal Name As String)
        DirectCast(Member(Tree, Name), MenuItem).PerformClick()
    End Sub

    <Fact>
    Sub StreamsAreAddedRenamedMovedAndDeleted()
        Dim Folder As String = NewFolder()
        Dim Video As String = Media.Video(Folder & "/Film_0.mpv")
        Dim Audios() As String = {Media.Mp2(Folder & "/Film_0.mp2"), Media.Ac3(Folder & "/Film_0.ac3")}
        InProjectWindow(Sub(Dialog)
                            Dim Tree As StreamTree = Dialog.StreamTree
                            Dim Project As Project = Dialog.ProjectList.SelectedItem.Project
                            ' Video and audio through their file dialogs; a file that is no audio is skipped.
                            AnswerFileDialog(Video)
                            Dialog.btnEditVideo.PerformClick()
                            For Each Audio As String In {Audios(0), Audios(1), Video}
                                Tree.SelectedNode = Tree.Nodes(0)
                                AnswerFileDialog(Audio)
                                Dialog.btnAddAudio.PerformClick()
                            Next
                            Assert.Equal(Video, Project.Movies(0).Video.FullPath)
                            Assert.Equal(2, Project.Movies(0).Audios.Count)

                            Dialog.btnNewStream.PerformClick()
                            Assert.Equal(2, Tree.Count)
                            Tree.SelectedNode = Tree.Nodes(0)
                            WhenShown(Of EditTextDialog)(Sub(Edit)
                                                             Edit.EditText = "Erster"
                                                             Edit.btnOK.PerformClick()
                                                         End Sub)
                            Menu(Tree, "mniRenameStream")
                            Assert.Equal("Erster", Project.Movies(0).Text)
                            Dialog.btnDown.PerformClick()
                            Assert.Equal("Erster", Project.Movies(1).Text)
                            Dialog.btnUp.PerformClick()
                            Assert.Equal("Erster", Project.Movies(0).Text)

                            ' An audio track's language, shown as "code: file".
                            Dim AudioNode As AudioNode = Tree.Nodes(0).Nodes(1)
                            Tree.SelectedNode = AudioNode
                            WhenShown(Of LanguageDialog)(Sub(Language)
                                                             Language.lbxLanguage.SelectedItem = LanguageList.GetLanguageByCode("DE")
                                                             Language.btnSave.PerformClick()
                                                         End Sub)
                            Menu(Tree, "mniAudioLang")
                            Assert.Equal("DE", Project.Movies(0).Audios(0).Language.Code)
                            Assert.Equal("DE: Film_0.mp2", AudioNode.Text)

                            ' Delete key on an audio track, the context menu on the video, the
                            ' button on a stream.
                            Tree.SelectedNode = Tree.Nodes(0).Nodes(2)
                            Invoke(Tree, "OnKeyDown", New KeyEventArgs(Keys.Delete))
                            Assert.Equal(1, Project.Movies(0).Audios.Count)
                            Tree.SelectedNode = Tree.Nodes(0).Nodes(0)
                            Menu(Tree, "mniDelVideo")
                            Assert.Equal(String.Empty, Project.Movies(0).Video.FullPath)
                            Tree.SelectedNode = Tree.Nodes(1)
                            Dialog.btnDelElement.PerformClick()
                            Assert.Equal(1, Project.Movies.Count)
                        End Sub)
    End Sub

    <Fact>
    Sub ChapterListIsEditedSavedOpenedAndHandedToTheStream()
        Dim Folder As String = NewFolder()
        File.WriteAllLines(Folder & "/Liste.txt", {"00:01:00.00", "", "00:02:00.00"})
        InProjectWindow(Sub(Dialog)
                            WhenShown(Of ChapterDialog)(Sub(Chapters)
                                                            Chapters.btnNewPoint.PerformClick()
                                                            Chapters.txtChapterPoint.Text = "00:10:00.00"
                                                            Chapters.btnNewPoint.PerformClick()
                                                            Chapters.txtChapterPoint.Text = "00:05:00.00"
                                                            Chapters.btnNewPoint.PerformClick()
                                                            Assert.Equal("00:00:00.00,00:05:00.00,00:10:00.00", Chapters.ChapterList)
                                                            Chapters.lsvChapters.Items(0).Selected = True
                                                            Chapters.btnDelPoint.PerformClick()
                                                            AnswerFileDialog(Folder & "/Gespeichert.txt")
                                                            Chapters.btnSaveList.PerformClick()
                                                            Chapters.btnDelAllPoints.PerformClick()
                                                            Assert.Equal(String.Empty, Chapters.ChapterList)
                                                            AnswerFileDialog(Folder & "/Liste.txt")
                                                            Chapters.btnOpenList.PerformClick()
                                                            Chapters.btnSave.PerformClick()
                                                        End Sub)
                            Dialog.btnOpenChapterlist.PerformClick()
                            Assert.Equal("00:01:00.00,00:02:00.00", Dialog.ProjectList.SelectedItem.Project.Movies(0).ChapterDialog)
                            Assert.False(Dialog.txtChapterLength.Enabled)
                        End Sub)
        Assert.Equal({"00:05:00.00", "00:10:00.00"}, File.ReadAllLines(Folder & "/Gespeichert.txt"))
    End Sub
End Class
