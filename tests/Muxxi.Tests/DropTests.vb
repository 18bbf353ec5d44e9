Imports Muxxi.Data
Imports Muxxi.UI

Public Class DropTests
    ''' <summary>
    ''' Drags the files from another program over a control of the project window as Mono's
    ''' Windows Forms does (KeyState 0), then drops them with the keys held (4 SHIFT, 8 CTRL).
    ''' </summary>
    Private Shared Sub Drop(ByVal Target As Control, ByVal KeyState As Integer, ByVal ParamArray Files() As String)
        ' The drop is sent only after OnDragOver has set an effect other than None; the assertion
        ' fails the check if the control refused the files.
        Dim Over As New DragEventArgs(New DataObject(DataFormats.FileDrop, Files), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        Invoke(Target, "OnDragOver", Over)
        Assert.NotEqual(DragDropEffects.None, Over.Effect)
        ' The key state is passed only with the drop, so any key-dependent choice checked by these
        ' tests happens in the drop handler.
        Dim Args As New DragEventArgs(New DataObject(DataFormats.FileDrop, Files), KeyState, 0, 0, DragDropEffects.All, DragDropEffects.Copy)
        Invoke(Target, "OnDragDrop", Args)
    End Sub

    ''' <summary>
    ''' The lambda handed to WhenShown runs Action, keeps the project list's Items and cancels the
    ''' dialog. After RunMain the kept list is returned, or Nothing if the lambda never ran.
    ''' </summary>
    Private Shared Function OnProjectDialog(ByVal Action As Action(Of ProjectDialog)) As ArrayList
        Dim Projects As ArrayList = Nothing
        WhenShown(Of ProjectDialog)(Sub(Dialog)
                                        Action(Dialog)
                                        Projects = Dialog.ProjectList.Items
                                        Dialog.DialogResult = DialogResult.Cancel
                                    End Sub)
        RunMain()
        Return Projects
    End Function

    <Fact>
    Sub ShiftDropOnTheProjectListTakesTheVideoOnly()
        Dim Folder As String = NewFolder()
        Dim Files() As String = {Media.Video(Folder & "/Film_0.mpv"), Media.Mp2(Folder & "/Film_0.mp2")}
        ' With SHIFT held, the MP2 is not taken. The movie is ES input with no audio, and the
        ' output folder is DVD beside the video.
        Dim Projects As ArrayList = OnProjectDialog(Sub(Dialog) Drop(Dialog.ProjectList, 4, Files))

        Dim Project As Project = Projects(0)
        Dim Movie As Movie = Project.Movies(0)
        Assert.Equal(Files(0), Movie.Video.FullPath)
        Assert.Equal(InputType.ES, Movie.InputType)
        Assert.Equal(0, Movie.Audios.Count)
        Assert.Equal(Folder & "\DVD", Project.OutputPath)
    End Sub

    <Fact>
    Sub CtrlDropOfFoldersMakesOneProjectWithAStreamEach()
        Dim Folders() As String = {NewFolder(), NewFolder()}
        For Each Folder As String In Folders
            ' Each folder holds a video PES, an audio PES and a .mp2 that contains only text, so
            ' each movie must pick up exactly the real audio.
            Media.Pes(Folder & "/Film.vpes", Media.Video(Folder & "/v.tmp"), &HE0)
            Media.Pes(Folder & "/Film.apes", Media.Mp2(Folder & "/a.tmp"), &HC0)
            File.WriteAllText(Folder & "/Notes.mp2", "no audio")
        Next
        Muxxi.Settings.Tipps.SHIFT_OnlyVideo = True
        ' CTRL on two folders yields one project with one movie per folder, in the order the
        ' folders were dropped.
        Dim Projects As ArrayList = OnProjectDialog(Sub(Dialog) Drop(Dialog.ProjectList, 8, Folders))

        Assert.Equal(1, Projects.Count)
        Dim Project As Project = Projects(0)
        Assert.Equal(2, Project.Movies.Count)
        For i As Integer = 0 To 1
            Assert.Equal(InputType.PES, Project.Movies(i).InputType)
            Assert.Equal(Folders(i) & "/Film.vpes", Project.Movies(i).Video.FullPath)
            Assert.Equal(1, Project.Movies(i).Audios.Count)
        Next
    End Sub

    <Fact>
    Sub DropOnTheStreamTreeFillsTheSelectedStream()
        Dim Folder As String = NewFolder()
        Dim Files() As String = {Media.Video(Folder & "/Film_0.mpv"), Media.Ac3(Folder & "/Film_0.ac3")}
        Muxxi.Settings.Tipps.SHIFT_OnlyVideo = True
        Dim Projects As ArrayList = OnProjectDialog(Sub(Dialog) Drop(Dialog.StreamTree, 0, Files))

        Dim Movie As Movie = CType(Projects(0), Project).Movies(0)
        Assert.Equal("Film_0", Movie.Text)
        Assert.Equal(Files(1), Movie.Audios(0).FullPath)
        Assert.Equal(MultiMediaFile.AudioFormatType.AC3, Movie.Audios(0).Infos.Format)
    End Sub
End Class
