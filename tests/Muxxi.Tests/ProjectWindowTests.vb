Imports Muxxi.Data
Imports Muxxi.UI

Public Class ProjectWindowTests
    ''' <summary>
    ''' Starts the program into its project window, runs Action there and closes the window.
    ''' </summary>
    Private Shared Sub InProjectWindow(ByVal Action As Action(Of ProjectDialog))
        ' A failure in Action is caught inside the shown handler and stored, then rethrown after
        ' RunMain as the inner exception. This way the window is still cancelled and the original
        ' error is kept.
        Dim Failure As Exception = Nothing
        WhenShown(Of ProjectDialog)(Sub(Dialog)
                                        Try
                                            Action(Dialog)
                                        Catch ex As Exception
                                            Failure = ex
                                        End Try
                                        ' DialogResult is set also when Action threw; on a form
                                        ' shown with ShowDialog this closes it.
                                        Dialog.DialogResult = DialogResult.Cancel
                                    End Sub)
        RunMain()
        If Failure IsNot Nothing Then Throw New Exception("in the project window", Failure)
    End Sub

    Private Shared Function Item(ByVal Dialog As ProjectDialog, ByVal Index As Integer) As ProjectListItem
        ' Items are read from the list's Controls by index, so 0 is the first project. The
        ' conversion to ProjectListItem fails if the control at that index is of another kind.
        Return Dialog.ProjectList.Controls(Index)
    End Function

    <Fact>
    Sub EachProjectKeepsItsValues()
        InProjectWindow(Sub(Dialog)
                            Dialog.btnNewProject.PerformClick()
                            ' The window starts with one project, so New makes two, and the new
                            ' one is the one being edited below.
                            Assert.Equal(2, Dialog.ProjectList.Items.Count)
                            Dialog.txtProjectName.Text = "Zweites"
                            Dialog.optMPG.Checked = True
                            Dialog.txtFilmLength.Text = "90"
                            Dialog.txtFilmLength.Text = "neunzig"
                            Dialog.cbxGenerateIDD.Checked = True
                            Dialog.updVsplit.Value = 3

                            ' The first project must show its own values: DVD type, film length
                            ' 210 from the settings, IDD off. None of the edits made to the second
                            ' project may appear.
                            Click(Item(Dialog, 0))
                            Assert.StartsWith("Projekt ", Dialog.txtProjectName.Text)
                            Assert.True(Dialog.optDVD.Checked)
                            Assert.Equal("210", Dialog.txtFilmLength.Text)
                            Assert.False(Dialog.cbxGenerateIDD.Checked)

                            ' Switching back must show every edit made to the second project
                            ' again, including the spin value 3.
                            Click(Item(Dialog, 1))
                            Assert.Equal("Zweites", Dialog.txtProjectName.Text)
                            Assert.True(Dialog.optMPG.Checked)
                            ' A length that is no number leaves the last one.
                            Assert.Equal("90", Dialog.txtFilmLength.Text)
                            Assert.True(Dialog.cbxGenerateIDD.Checked)
                            Assert.Equal(3, Dialog.updVsplit.Value)
                            ' The same values are read from the Project object too, so they were
                            ' stored in the data and not only left in the controls.
                            Dim Project As Project = Item(Dialog, 1).Project
                            Assert.Equal(ProjectType.MPG, Project.Type)
                            Assert.Equal(90, Project.Movies(0).FilmLength)

                            ' The folder dialog is answered before the button is clicked. Its
                            ' handler picks the temp folder and clicks OK through the dialog's
                            ' okButton member.
                            WhenDialogShown(Of FolderBrowserDialog)(Sub(Folders)
                                                                        Folders.SelectedPath = Path.GetTempPath()
                                                                        DirectCast(Member(Folders, "okButton"), Button).PerformClick()
                                                                    End Sub)
                            Dialog.btnOutputFolder.PerformClick()
                            ' Trailing slashes are trimmed on both sides because the temp path
                            ' ends with one and the stored output path may not.
                            Assert.Equal(Path.GetTempPath().TrimEnd("/"c), Project.OutputPath.TrimEnd("/"c))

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
                            ' Once a video is added, the name becomes the file name without
                            ' extension plus today's date. For example "Tatort_0 " followed by
                            ' yyyy-MM-dd, and the output becomes DVD beside the video.
                            Dialog.btnActualizeName.PerformClick()
                            Assert.Equal("Tatort_0 " & Now.ToString("yyyy-MM-dd"), Dialog.txtProjectName.Text)
                            Assert.Equal(Folder & "\DVD", Dialog.txtOutput.Text)
                            ' ES input cannot give ES output.
                            Assert.False(Dialog.optES.Enabled)
                        End Sub)
    End Sub
    ''' <summary>
    ''' Clicks a context-menu item of the stream tree, reached by its member name through Member.
    ''' </summary>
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
                                ' The first stream node is selected before each add, so every
                                ' audio file goes to the first movie.
                                Tree.SelectedNode = Tree.Nodes(0)
                                AnswerFileDialog(Audio)
                                Dialog.btnAddAudio.PerformClick()
                            Next
                            Assert.Equal(Video, Project.Movies(0).Video.FullPath)
                            Assert.Equal(2, Project.Movies(0).Audios.Count)

                            ' A new stream adds a second movie, and Tree.Count reports the
                            ' streams, here 2.
                            Dialog.btnNewStream.PerformClick()
                            Assert.Equal(2, Tree.Count)
                            Tree.SelectedNode = Tree.Nodes(0)
                            ' The edit dialog's handler types the name and confirms; the rename
                            ' applies to the selected first stream.
                            WhenShown(Of EditTextDialog)(Sub(Edit)
                                                             Edit.EditText = "Erster"
                                                             Edit.btnOK.PerformClick()
                                                         End Sub)
                            Menu(Tree, "mniRenameStream")
                            Assert.Equal("Erster", Project.Movies(0).Text)
                            ' Moving the renamed stream down makes it Movies(1) and up makes it
                            ' Movies(0) again, so the order of Project.Movies follows the tree.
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
                            ' OnKeyDown is invoked directly with the Delete key, so the key
                            ' handler runs without a real key press and removes node 2, the AC3
                            ' track.
                            Invoke(Tree, "OnKeyDown", New KeyEventArgs(Keys.Delete))
                            Assert.Equal(1, Project.Movies(0).Audios.Count)
                            Tree.SelectedNode = Tree.Nodes(0).Nodes(0)
                            Menu(Tree, "mniDelVideo")
                            ' Deleting the video leaves the movie with an empty video path; the
                            ' Video object itself stays.
                            Assert.Equal(String.Empty, Project.Movies(0).Video.FullPath)
                            Tree.SelectedNode = Tree.Nodes(1)
                            ' The delete button on the selected second stream removes that movie,
                            ' leaving one.
                            Dialog.btnDelElement.PerformClick()
                            Assert.Equal(1, Project.Movies.Count)
                        End Sub)
    End Sub

    <Fact>
    Sub ChapterListIsEditedSavedOpenedAndHandedToTheStream()
        Dim Folder As String = NewFolder()
        ' The list file has an empty line between two times; after opening, the stream holds only
        ' the two times, so the empty line is skipped.
        File.WriteAllLines(Folder & "/Liste.txt", {"00:01:00.00", "", "00:02:00.00"})
        InProjectWindow(Sub(Dialog)
                            WhenShown(Of ChapterDialog)(Sub(Chapters)
                                                            ' The first click adds 00:00:00.00 before any time
                                                            ' is typed. The later points are kept in time order,
                                                            ' so 05:00 comes before 10:00 although 10:00 was
                                                            ' added first.
                                                            Chapters.btnNewPoint.PerformClick()
                                                            Chapters.txtChapterPoint.Text = "00:10:00.00"
                                                            Chapters.btnNewPoint.PerformClick()
                                                            Chapters.txtChapterPoint.Text = "00:05:00.00"
                                                            Chapters.btnNewPoint.PerformClick()
                                                            Assert.Equal("00:00:00.00,00:05:00.00,00:10:00.00", Chapters.ChapterList)
                                                            ' Deleting the selected first item drops the zero
                                                            ' point, so the saved file holds 00:05:00.00 and
                                                            ' 00:10:00.00 only, as checked at the end.
                                                            Chapters.lsvChapters.Items(0).Selected = True
                                                            Chapters.btnDelPoint.PerformClick()
                                                            AnswerFileDialog(Folder & "/Gespeichert.txt")
                                                            Chapters.btnSaveList.PerformClick()
                                                            Chapters.btnDelAllPoints.PerformClick()
                                                            Assert.Equal(String.Empty, Chapters.ChapterList)
                                                            AnswerFileDialog(Folder & "/Liste.txt")
                                                            ' Opening Liste.txt refills the emptied list, and
                                                            ' Save hands it to the selected stream.
                                                            Chapters.btnOpenList.PerformClick()
                                                            Chapters.btnSave.PerformClick()
                                                        End Sub)
                            Dialog.btnOpenChapterlist.PerformClick()
                            Assert.Equal("00:01:00.00,00:02:00.00", Dialog.ProjectList.SelectedItem.Project.Movies(0).ChapterDialog)
                            ' Once the stream has a chapter list, the chapter length field is
                            ' disabled.
                            Assert.False(Dialog.txtChapterLength.Enabled)
                        End Sub)
        Assert.Equal({"00:05:00.00", "00:10:00.00"}, File.ReadAllLines(Folder & "/Gespeichert.txt"))
    End Sub
    <Fact>
    Sub ProjectFilesAreSavedAndOpened()
        Dim Folder As String = NewFolder()
        Dim Video As String = Media.Video(Folder & "/Film_0.mpv")
        Dim Audio As String = Media.Mp2(Folder & "/Film_0.mp2")
        InProjectWindow(Sub(Dialog)
                            ' The first project gets video and MP2 with English, and a second
                            ' project gets the video only. Save all writes both to Alle.mpf, and
                            ' save current writes one project to Eins.mpf.
                            Dialog.StreamTree.AddVideo(Video, New MultiMediaFile.ScanFile(Video).VideoInfo, False)
                            Dialog.StreamTree.AddAudio(Audio, New MultiMediaFile.ScanFile(Audio).AudioInfo)
                            Dialog.ProjectList.SelectedItem.Project.Movies(0).Audios(0).Language = LanguageList.GetLanguageByCode("EN")
                            Dialog.btnNewProject.PerformClick()
                            Dialog.StreamTree.AddVideo(Video, New MultiMediaFile.ScanFile(Video).VideoInfo, False)
                            AnswerFileDialog(Folder & "/Alle.mpf")
                            Dialog.mniSaveAll.PerformClick()
                            AnswerFileDialog(Folder & "/Eins.mpf")
                            Dialog.mniSaveCurrent.PerformClick()
                            ' Both projects are deleted, so the two found after opening come from
                            ' Alle.mpf alone.
                            Dialog.btnDelProject.PerformClick()
                            Dialog.btnDelProject.PerformClick()

                            AnswerFileDialog(Folder & "/Alle.mpf")
                            Dialog.mniOpenProject.PerformClick()
                            Assert.Equal(2, Dialog.ProjectList.Items.Count)
                            Dim Movie As Movie = CType(Dialog.ProjectList.Items(0), Project).Movies(0)
                            Assert.Equal(Video, Movie.Video.FullPath)
                            Assert.Equal(Audio, Movie.Audios(0).FullPath)
                            Assert.Equal("EN", Movie.Audios(0).Language.Code)
                        End Sub)
        ' Eins.mpf is read with XMLBatchFile.Load, the same loader as the batch queue, and holds
        ' exactly one project.
        Assert.Equal(1, Muxxi.OUTPUT.XMLBatchFile.Load(Folder & "/Eins.mpf").Count)
    End Sub

    <Fact>
    Sub SettingsAreShownWrittenAndReadAtTheNextStart()
        ' Collects the type name of the panel shown for each node of the settings tree, in node
        ' order.
        Dim Panels As New ArrayList
        InProjectWindow(Sub(Dialog)
                            WhenShown(Of SettingsDialog)(Sub(Settings)
                                                             For Each Node As TreeNode In Settings.SettingsTree.Nodes
                                                                 ' Selecting a node swaps the panel in pnlSettings,
                                                                 ' so Controls(0) is the panel of that node.
                                                                 Settings.SettingsTree.SelectedNode = Node
                                                                 Panels.Add(Settings.pnlSettings.Controls(0).GetType().Name)
                                                             Next
                                                             ' The DVD panel starts with the stored film length.
                                                             ' Then 120 is set, the chapter length is cleared and
                                                             ' the output type is set to MPG before OK stores
                                                             ' them.
                                                             Dim DVD As Muxxi.Settings.Panel_DVD = Member(Settings, "DVD")
                                                             Assert.Equal(Muxxi.Settings.DVD.FilmLength, DVD.FilmLength)
                                                             DVD.FilmLength = 120
                                                             ' A cleared chapter length reads as 0.
                                                             DirectCast(Member(DVD, "txtChapterLength"), TextBox).Text = String.Empty
                                                             DirectCast(Member(Settings, "Output"), Muxxi.Settings.Panel_Output).Type = ProjectType.MPG
                                                             Settings.btnOK.PerformClick()
                                                         End Sub)
                            Dialog.mniStandardSettings.PerformClick()
                        End Sub)
        ' Eight panels in this fixed order; adding, removing or moving a panel changes this list.
        Assert.Equal({"Panel_Output", "Panel_Temp", "Panel_Udrec", "Panel_Automatical", "Panel_LOG", "Panel_DVD", "Panel_DVDMenu", "Panel_Files"}, Panels.ToArray(GetType(String)))
        ' OK writes the values into Muxxi.ini in the application's startup folder.
        Assert.Contains("Film Length=120", File.ReadAllText(Path.Combine(Application.StartupPath, "Muxxi.ini")))
        Assert.Contains("Chapter Length=0", File.ReadAllText(Path.Combine(Application.StartupPath, "Muxxi.ini")))
        Try
            ' A second start reads the file again, so the new project shows film length 120 and
            ' MPG output.
            InProjectWindow(Sub(Dialog)
                                Assert.Equal("120", Dialog.txtFilmLength.Text)
                                Assert.True(Dialog.optMPG.Checked)
                            End Sub)
        Finally
            ' The defaults 210, 5 and DVD are put back and written to the file, so later cases
            ' start from the stored defaults.
            Muxxi.Settings.DVD.FilmLength = 210
            Muxxi.Settings.DVD.ChapterLength = 5
            Muxxi.Settings.Output.Type = ProjectType.DVD
            Muxxi.Settings.Functions.Write()
        End Try
    End Sub

    <Fact>
    Sub AboutShowsTheProductVersionAndCopyright()
        Dim Labels() As String = Nothing
        InProjectWindow(Sub(Dialog)
                            WhenShown(Of Muxxi.AboutDialog)(Sub(About)
                                                                ' The three label texts are kept and the dialog is
                                                                ' closed by its OK button; the checks run after the
                                                                ' window is gone.
                                                                Labels = {About.labelProduct.Text, About.labelVersion.Text, About.labelCopyright.Text}
                                                                About.OKButton.PerformClick()
                                                            End Sub)
                            Dialog.mniAbout.PerformClick()
                        End Sub)
        Dim Assembly As Reflection.Assembly = GetType(Muxxi.Main).Assembly
        Assert.Equal("Muxxi", Labels(0))
        Assert.Equal("Version " & Assembly.GetName().Version.ToString, Labels(1))
        Assert.Equal(CType(Attribute.GetCustomAttribute(Assembly, GetType(Reflection.AssemblyCopyrightAttribute)), Reflection.AssemblyCopyrightAttribute).Copyright, Labels(2))
        Assert.NotEmpty(Labels(2))
    End Sub
    <Fact>
    Sub DvdMenuPanelPicksColoursFontsAlignmentAndKeepsLayouts()
        Dim Folder As String = NewFolder()
        ' A 72x57 bitmap is saved as the background image the menu panel loads later.
        Dim Image As New Bitmap(72, 57)
        Image.Save(Folder & "/Hintergrund.bmp", Imaging.ImageFormat.Bmp)
        Dim Preview As Bitmap = Nothing
        InProjectWindow(Sub(Dialog)
                            WhenShown(Of SettingsDialog)(Sub(Settings)
                                                             ' Node 6 is the DVD menu panel, seventh in the panel
                                                             ' order checked in the settings case above.
                                                             Settings.SettingsTree.SelectedNode = Settings.SettingsTree.Nodes(6)
                                                             Dim Menu As Muxxi.Settings.Panel_DVDMenu = Member(Settings, "DVDMenu")
                                                             WhenDialogShown(Of ColorDialog)(Sub(Colour)
                                                                                                 ' The colour dialog is answered through its RGB text
                                                                                                 ' boxes, 0, 0 and 255, then UpdateFromRGBTextBoxes
                                                                                                 ' and OK. Clicking the background colour box
                                                                                                 ' therefore yields pure blue.
                                                                                                 Member(Colour, "redTextBox").Text = "0"
                                                                                                 Member(Colour, "greenTextBox").Text = "0"
                                                                                                 Member(Colour, "blueTextBox").Text = "255"
                                                                                                 Invoke(Colour, "UpdateFromRGBTextBoxes")
                                                                                                 DirectCast(Member(Colour, "okButton"), Button).PerformClick()
                                                                                             End Sub)
                                                             Click(Member(Menu, "pbxBackgroundColor"))
                                                             Assert.Equal(Color.FromArgb(0, 0, 255).ToArgb, Menu.BackgroundColor.ToArgb)
                                                             WhenDialogShown(Of FontDialog)(Sub(Font)
                                                                                                ' The size list is searched for the entry "28"; if
                                                                                                ' no entry reads "28", the selection is left as it
                                                                                                ' was.
                                                                                                Dim Sizes As ListBox = Member(Font, "fontsizeListBox")
                                                                                                For i As Integer = 0 To Sizes.Items.Count - 1
                                                                                                    If Sizes.Items(i).ToString = "28" Then Sizes.SelectedIndex = i
                                                                                                Next
                                                                                                DirectCast(Member(Font, "okButton"), Button).PerformClick()
                                                                                            End Sub)
                                                             Menu.btnFont.PerformClick()
                                                             Assert.Equal(28.0F, Menu.FontSize)
                                                             WhenShown(Of DVDAlignDialog)(Sub(Align)
                                                                                              Align.numUpDownMovieDistance.Value = 44
                                                                                              Align.btnOK.PerformClick()
                                                                                          End Sub)
                                                             Menu.btnAlignment.PerformClick()
                                                             Assert.Equal(44, Menu.MovieDistance)

                                                             ' The preview opens as its own form, and its
                                                             ' background image is kept before the form is
                                                             ' closed. Exit For leaves the loop right after
                                                             ' Close, before the list of open forms is enumerated
                                                             ' further.
                                                             Menu.btnPreview.PerformClick()
                                                             For Each Form As Form In Application.OpenForms
                                                                 If TypeOf Form Is ShowDVDMenu Then Preview = DirectCast(Form, ShowDVDMenu).pbxDVDMenu.BackgroundImage : Form.Close() : Exit For
                                                             Next

                                                             ' The layout saved to Blau.mlt holds distance 44;
                                                             ' then distance 10 and a background are set. Loading
                                                             ' brings back 44 and an empty background, so a
                                                             ' loaded layout replaces both current values.
                                                             AnswerFileDialog(Folder & "/Blau.mlt")
                                                             Settings.btnSaveLayout.PerformClick()
                                                             Menu.MovieDistance = 10
                                                             AnswerFileDialog(Folder & "/Hintergrund.bmp")
                                                             Menu.btnBackground.PerformClick()
                                                             Assert.Equal(Folder & "/Hintergrund.bmp", Menu.Background)
                                                             AnswerFileDialog(Folder & "/Blau.mlt")
                                                             Settings.btnLoadLayout.PerformClick()
                                                             Assert.Equal(44, Menu.MovieDistance)
                                                             Assert.Equal(String.Empty, Menu.Background)
                                                             Settings.btnAbort.PerformClick()
                                                         End Sub)
                            Dialog.mniStandardSettings.PerformClick()
                        End Sub)
        ' The pixel at (2, 570) of the preview background is the blue chosen above.
        Assert.Equal(Color.FromArgb(0, 0, 255).ToArgb, Preview.GetPixel(2, 570).ToArgb)
        Assert.Contains("MovieDistance=44", File.ReadAllText(Folder & "/Blau.mlt"))
    End Sub
    <Fact>
    Sub StartWithoutAFilmIsRefused()
        Dim Folder As String = NewFolder()
        Dim Audio As String = Media.Mp2(Folder & "/Ton.mp2")
        Dim Message As String = Nothing
        Muxxi.Settings.Tipps.SHIFT_OnlyVideo = True
        InProjectWindow(Sub(Dialog)
                            ' A drop without a video gives the stream its audio only.
                            Dim Args As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {Audio}), 0, 0, 0, DragDropEffects.All, DragDropEffects.Copy)
                            Invoke(Dialog.StreamTree, "OnDragDrop", Args)
                            Assert.Equal(1, Dialog.ProjectList.SelectedItem.Project.Movies(0).Audios.Count)
                            ' The message box is picked out by its type name MessageBoxForm, and
                            ' its text is read from the msgbox_text member before it is closed.
                            ' The second argument keeps other forms out of this handler.
                            WhenShown(Of Form)(Sub(Box)
                                                   Message = Member(Box, "msgbox_text")
                                                   Box.Close()
                                               End Sub, Function(Box) Box.GetType().Name = "MessageBoxForm")
                            Dialog.start.PerformClick()
                            ' Start is refused: the dialog result stays None, the message mentions
                            ' "kein Film" and no queue file is written.
                            Assert.Equal(DialogResult.None, Dialog.DialogResult)
                        End Sub)
        Assert.Contains("kein Film", Message)
        Assert.False(File.Exists(Muxxi.Settings.Programm.XMLBatchFile.Replace("\", "/")))
    End Sub

    <Fact>
    Sub StartHandsTheProjectsToTheLogWindowAndTheWindowOpensAgain()
        Dim Folder As String = NewFolder()
        Dim Video As String = Media.Video(Folder & "/Film_0.mpv")
        Dim Again As Boolean = False
        ' Save and Close Log is written into the INI so the log window closes itself when the
        ' queue is done. Finally writes False back and also clears the in-memory setting.
        Muxxi.Settings.INI.Write("LOG", "Save and Close Log", "True")
        Try
            WhenShown(Of ProjectDialog)(Sub(Dialog)
                                            Dialog.StreamTree.AddVideo(Video, New MultiMediaFile.ScanFile(Video).VideoInfo, False)
                                            Dialog.optMPG.Checked = True
                                            Dim First As ProjectDialog = Dialog
                                            ' A second handler waits for a project window other
                                            ' than the first, the one that opens again after
                                            ' Start, records that it came and cancels it.
                                            WhenShown(Of ProjectDialog)(Sub(Next_Dialog)
                                                                            Again = True
                                                                            Next_Dialog.DialogResult = DialogResult.Cancel
                                                                        End Sub, Function(Next_Dialog) Next_Dialog IsNot First)
                                            ' Start hands the MPG project to the log window, which
                                            ' works off the queue and closes itself when done
                                            ' because Save and Close Log is set.
                                            Dialog.start.PerformClick()
                                        End Sub)
            RunMain()
        Finally
            Muxxi.Settings.INI.Write("LOG", "Save and Close Log", "False")
            Muxxi.Settings.LOG.SaveAndCloseLOG = False
        End Try
        ' The MPG is written to the DVD folder beside the video, the default output path seen in
        ' the other cases.
        Assert.True(File.Exists(Folder & "/DVD/Film_0.mpg"))
        Assert.True(Again)
    End Sub
End Class
