' Shows the current Project as a two-level tree, with one StreamNode per movie and VideoNode and
' AudioNode children under it. Every edit first changes Project.Movies or the selected Movie, then
' mostly calls Repaint, which rebuilds every node from the model and reselects a movie;
' DeleteSelected removes the node directly instead. A right click selects the node under the
' cursor and attaches the context menu for its node type, so the menu handlers then work on the
' selected node. Project must be assigned and a node selected before most members run, because
' SelectedStreamNode and SelectedMovie read SelectedNode. The owner is told through
' StreamCountChanged and ActualizeOutput.
Imports Muxxi.Data
Imports MultiMediaFile

Namespace UI
    Public Class StreamTree
        Inherits TreeView

        ''' <summary>
        ''' Raised by AddVideo with the new Project.OutputPath after it sets the output.
        ''' </summary>
        Public Event ActualizeOutput(ByVal Output As String)
        ''' <summary>
        ''' Raised after AddStream and after every DeleteSelected.
        ''' </summary>
        Public Event StreamCountChanged()

        '###Menueitems
        Private WithEvents mniDelStream As New MenuItem("Löschen")
        Private ContextStream As ContextMenu
        Private WithEvents mniAddVideo As New MenuItem("Video")
        Private WithEvents mniAddAudio As New MenuItem("Audio")
        Private WithEvents mniRenameStream As New MenuItem("Umbenennen")
        Private ContextVideo As ContextMenu
        Private WithEvents mniDelVideo As New MenuItem("Löschen")
        Private ContextAudio As ContextMenu
        Private WithEvents mniDelAudio As New MenuItem("Löschen")
        Private WithEvents mniAudioLang As New MenuItem("Sprache")
        ''' <summary>
        ''' Never created in InitializeComponents, so assigning it clears the control's context
        ''' menu.
        ''' </summary>
        Private ContextNone As ContextMenu
        '######

        Public Sub New()
            InitializeComponents()
        End Sub

        Private Sub InitializeComponents()
            ContextStream = New ContextMenu
            ContextStream.MenuItems.AddRange(New MenuItem() {mniRenameStream, mniDelStream, mniAddVideo, mniAddAudio})
            ContextVideo = New ContextMenu
            ContextVideo.MenuItems.AddRange(New MenuItem() {mniDelVideo})
            ContextAudio = New ContextMenu
            ContextAudio.MenuItems.AddRange(New MenuItem() {mniDelAudio, mniAudioLang})
        End Sub

        ''' <summary>
        ''' Discards all nodes and builds them again from Project.Movies, with redraw suspended. A
        ''' node is selected only when its movie is the same instance as SelectStream.
        ''' </summary>
        Public Sub Repaint(ByVal SelectStream As Movie)
            BeginUpdate()
            Nodes.Clear()
            For Each Movie As Movie In Project.Movies
                Dim Node As New StreamNode(Movie)
                Nodes.Add(Node)
                If Movie Is SelectStream Then SelectedNode = Node
            Next
            ExpandAll()
            EndUpdate()
        End Sub
        ''' <summary>
        ''' Swaps the selected movie or audio with its predecessor by removing it and inserting it
        ''' at index - 1 (index 2 becomes 1), while index 0 stays put. After an audio moves, Repaint
        ''' selects its parent stream node.
        ''' </summary>
        Public Sub MoveUp()
            If TypeOf SelectedNode Is StreamNode Then
                Dim Movie As Movie = Me.SelectedMovie
                Dim MovieIndex As Short = Project.Movies.IndexOf(Movie)
                If MovieIndex = 0 Then Exit Sub
                Project.Movies.RemoveAt(MovieIndex)
                Project.Movies.Insert(MovieIndex - 1, Movie)
                Repaint(Movie)
            ElseIf TypeOf SelectedNode Is AudioNode Then
                Dim Audio As Audio = DirectCast(SelectedNode, AudioNode).Audio
                Dim Movie As Movie = Me.SelectedMovie

                Dim AudioIndex As Short = Movie.Audios.IndexOf(Audio)
                If AudioIndex = 0 Then Exit Sub
                Movie.Audios.RemoveAt(AudioIndex)
                Movie.Audios.Insert(AudioIndex - 1, Audio)
                Repaint(Movie)
            End If
        End Sub
        ''' <summary>
        ''' Mirror of MoveUp: the item at the last index stays and any other item is reinserted at
        ''' index + 1.
        ''' </summary>
        Public Sub MoveDown()
            If TypeOf SelectedNode Is StreamNode Then
                Dim Movie As Movie = Me.SelectedMovie
                Dim MovieIndex As Short = Project.Movies.IndexOf(Movie)
                If MovieIndex = Project.Movies.Count - 1 Then Exit Sub
                Project.Movies.RemoveAt(MovieIndex)
                Project.Movies.Insert(MovieIndex + 1, Movie)
                Repaint(Movie)
            ElseIf TypeOf SelectedNode Is AudioNode Then
                Dim Audio As Audio = DirectCast(SelectedNode, AudioNode).Audio
                Dim Movie As Movie = Me.SelectedMovie

                Dim AudioIndex As Short = Movie.Audios.IndexOf(Audio)
                If AudioIndex = Movie.Audios.Count - 1 Then Exit Sub
                Movie.Audios.RemoveAt(AudioIndex)
                Movie.Audios.Insert(AudioIndex + 1, Audio)
                Repaint(Movie)
            End If
        End Sub

        Public Sub NewStream()
            AddStream(New Movie)
        End Sub
        ''' <summary>
        ''' Adds the movie to the project, rebuilds the tree with that movie selected, then notifies
        ''' the owner.
        ''' </summary>
        Public Sub AddStream(ByVal Movie As Movie)
            Project.AddMovie(Movie)
            Repaint(Movie)
            RaiseEvent StreamCountChanged()
        End Sub

        ''' <summary>
        ''' The video dialog allows only one file; a file that ScanFile does not report as video is
        ''' skipped without notice.
        ''' </summary>
        Public Sub AddVideo()
            Dim Files() As String = ShowFileDialog(True)
            If Files IsNot Nothing Then
                For Each file As String In Files
                    Dim stream As ScanFile = New ScanFile(file)
                    If stream.FileType = FileType.Video Then AddVideo(file, stream.VideoInfo, stream.IsPES)
                Next
            End If
        End Sub
        ''' <summary>
        ''' Sets the video on the selected movie. GetNodeCount(False) counts root nodes only, so the
        ''' output is derived from this movie when it is the sole stream or when no output path
        ''' exists yet.
        ''' </summary>
        Public Sub AddVideo(ByVal VideoFile As String, ByVal VideoInfo As VideoInfo, ByVal IsPES As Boolean)
            SelectedMovie.SetVideoFile = VideoFile
            SelectedMovie.Video.Infos = VideoInfo

            If GetNodeCount(False) = 1 OrElse Project.OutputPath = String.Empty Then
                Project.SetOutput(SelectedStreamNode.Movie)
                RaiseEvent ActualizeOutput(Project.OutputPath)
            End If

            If IsPES = False Then
                SelectedMovie.InputType = InputType.ES
            ElseIf IsPES = True Then
                SelectedMovie.InputType = InputType.PES
            End If

            Repaint(SelectedMovie)
        End Sub
        ''' <summary>
        ''' Several files may be chosen. Each file that ScanFile reports as audio is added, and the
        ''' tree repaints once per file.
        ''' </summary>
        Public Sub AddAudio()
            Dim Files() As String = ShowFileDialog(False)
            If Files IsNot Nothing Then
                For Each file As String In Files
                    Dim stream As ScanFile = New ScanFile(file)
                    If stream.FileType = FileType.Audio Then AddAudio(file, stream.AudioInfo)
                Next
            End If
        End Sub
        Public Sub AddAudio(ByVal AudioFile As String, ByVal AudioInfo As AudioInfo)
            ' New audio tracks start with LanguageList.Standard as language; the user changes it
            ' by double-click or the language menu item.
            Dim audio As Audio = New Audio(AudioFile, LanguageList.Standard)
            audio.Infos = AudioInfo
            SelectedMovie.AddAudio(audio)
            Repaint(SelectedMovie)
        End Sub

        Private Function ShowFileDialog(ByVal Video As Boolean) As String()
            Dim ODialog As OpenFileDialog = New OpenFileDialog
            If Video = False Then
                With ODialog
                    .Filter = "Audiodatei (*.mp2, *.mpa, *.ac3)|*.mp2; *.mpa; *.ac3|PES Audio Stream (*.apes)|*.apes|All files (*.*)|*.*"
                    .Multiselect = True
                End With
            ElseIf Video = True Then
                With ODialog
                    .Filter = "MPEG2 Video (*.mpv, *.m2v)|*.mpv;*.m2v|PES Video Stream (*.vpes)|*.vpes|Videofiles (*.mpv, *.m2v, *.vpes)|*.mpv; *.m2v; *.vpes|All files (*.*)|*.*"
                    .Multiselect = False
                End With
            End If
            ' FilterIndex is 1-based and counts entries in the filter just set. So NOCHOOSE picks
            ' "All files" in the audio dialog but the combined video entry in the video dialog.
            Select Case SelectedMovie.InputType
                Case InputType.PES : ODialog.FilterIndex = 2
                Case InputType.ES : ODialog.FilterIndex = 1
                Case InputType.NOCHOOSE : ODialog.FilterIndex = 3
            End Select

            With ODialog
                .RestoreDirectory = True : .AddExtension = True
                .CheckFileExists = True : .FileName = String.Empty
            End With

            If ODialog.ShowDialog = DialogResult.OK Then Return ODialog.FileNames
            ' Nothing means the dialog was cancelled; both callers check for it.
            Return Nothing
        End Function

        ''' <summary>
        ''' Updates the model by node type first: an audio leaves the movie's list, a video only has
        ''' FullPath cleared, and a stream leaves the project. It then removes the node without
        ''' repainting. If no stream remains, NewStream adds an empty one, so StreamCountChanged
        ''' fires twice.
        ''' </summary>
        Public Sub DeleteSelected()
            If TypeOf SelectedNode Is AudioNode Then
                SelectedStreamNode.Movie.Audios.Remove(DirectCast(SelectedNode, AudioNode).Audio)
            ElseIf TypeOf SelectedNode Is VideoNode Then
                SelectedStreamNode.Movie.Video.FullPath = String.Empty
            ElseIf TypeOf SelectedNode Is StreamNode Then
                Project.Movies.Remove(Me.SelectedMovie)
            End If
            Nodes.Remove(SelectedNode)
            If Count = 0 Then NewStream()
            RaiseEvent StreamCountChanged()
        End Sub

        ''' <summary>
        ''' Relies on the two-level layout: a root node is itself the stream, any child's parent is.
        ''' Requires SelectedNode to be set.
        ''' </summary>
        Public ReadOnly Property SelectedStreamNode() As StreamNode
            Get
                If SelectedNode.Parent Is Nothing Then
                    Return CType(SelectedNode, StreamNode)
                Else
                    Return CType(SelectedNode.Parent, StreamNode)
                End If
            End Get
        End Property
        ''' <summary>
        ''' Counts top-level stream nodes only.
        ''' </summary>
        Public ReadOnly Property Count() As Short
            Get
                Return CShort(GetNodeCount(False))
            End Get
        End Property

        Private _project As Project
        Public Property Project() As Project
            Get
                Return _project
            End Get
            Set(ByVal value As Project)
                _project = value
                ' Repaints selecting Movies(0), so an assigned project must contain at least one
                ' movie.
                If Not value Is Nothing Then
                    Repaint(Project.Movies(0))
                End If
            End Set
        End Property
        Private ReadOnly Property SelectedMovie() As Movie
            Get
                Return SelectedStreamNode.Movie
            End Get
        End Property

        Private Sub StreamTree_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
            ' Uses the node under the cursor rather than the current selection. The local variable
            ' hides the SelectedNode property.
            Dim SelectedNode As TreeNode = Me.GetNodeAt(Me.PointToClient(MousePosition))
            If TypeOf SelectedNode Is AudioNode Then
                Dim AudioNode As AudioNode = CType(SelectedNode, AudioNode)
                Dim DLG As New LanguageDialog
                DLG.SelectedCode = AudioNode.Audio.Language
                If DLG.ShowDialog = DialogResult.OK Then
                    AudioNode.Audio.Language = DLG.SelectedCode
                    ' The node text is rebuilt from Audio.ToString so it shows the new language.
                    AudioNode.Text = AudioNode.Audio.ToString
                End If
            ElseIf TypeOf SelectedNode Is VideoNode Then
                Dim DLG As New MPEG2Preview
                DLG.SetFile(SelectedMovie.Video.FullPath)
                DLG.ShowDialog()
            End If
        End Sub

        Private Sub StreamTree_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
            ' KeyData includes modifiers, so only Delete without Shift, Ctrl or Alt deletes.
            Select Case e.KeyData
                Case Keys.Delete : DeleteSelected()
            End Select
        End Sub

        Private Sub StreamTree_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
            If e.Button = MouseButtons.Right Then
                Dim SelectedNode As TreeNode = Me.GetNodeAt(Me.PointToClient(MousePosition))
                If SelectedNode IsNot Nothing Then
                    ' Selecting the clicked node first makes the menu handlers, which read
                    ' SelectedNode, act on it.
                    Me.SelectedNode = SelectedNode
                    If TypeOf Me.SelectedNode Is AudioNode Then
                        Me.ContextMenu = ContextAudio
                    ElseIf TypeOf Me.SelectedNode Is VideoNode Then
                        Me.ContextMenu = ContextVideo
                    ElseIf TypeOf Me.SelectedNode Is StreamNode Then
                        Me.ContextMenu = ContextStream
                    Else : ContextMenu = Me.ContextNone
                    End If
                Else : Me.ContextMenu = ContextNone
                End If
            End If
        End Sub

        Private Sub mniRenameStream_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mniRenameStream.Click
            Dim DLG As New EditTextDialog
            ' Edits the selected movie's name and mirrors it into the node text without a full
            ' repaint.
            DLG.EditText = SelectedMovie.Text
            If DLG.ShowDialog = DialogResult.OK Then
                SelectedMovie.Text = DLG.EditText
                SelectedNode.Text = DLG.EditText
            End If
        End Sub
        Private Sub mniAddVideo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniAddVideo.Click
            AddVideo()
        End Sub
        Private Sub mniAddAudio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniAddAudio.Click
            AddAudio()
        End Sub

        ''' <summary>
        ''' One handler serves all three delete items; DeleteSelected branches on the node type.
        ''' </summary>
        Private Sub Del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniDelStream.Click, mniDelVideo.Click, mniDelAudio.Click
            DeleteSelected()
        End Sub
        Private Sub mniAudioLang_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniAudioLang.Click
            ' The cast holds because this item belongs only to ContextAudio, which is attached
            ' only over audio nodes.
            Dim SelectedNode As AudioNode = DirectCast(Me.SelectedNode, AudioNode)
            Dim DLG As New LanguageDialog
            DLG.SelectedCode = SelectedNode.Audio.Language
            If DLG.ShowDialog = DialogResult.OK Then
                SelectedNode.Audio.Language = DLG.SelectedCode
                SelectedNode.Text = SelectedNode.Audio.ToString
            End If
        End Sub
    End Class


    ''' <summary>
    ''' Tree node that carries the Movie it displays; MoveUp, AddVideo and the other edits reach the
    ''' model through this field.
    ''' </summary>
    Public Class StreamNode : Inherits TreeNode

        Public Movie As Movie = New Movie

        Public Sub New()
        End Sub
        ''' <summary>
        ''' Sets text, icon and colour only; unlike the Movie constructor it builds no child nodes.
        ''' </summary>
        Public Sub New(ByVal Text As String)
            Me.Text = Text
            ImageIndex = Images.Icon.Input : SelectedImageIndex = Images.Icon.Input
            BackColor = Color.Azure
        End Sub
        Public Sub New(ByVal Movie As Movie)
            Me.Movie = Movie
            Text = Movie.Text
            ImageIndex = Images.Icon.Input : SelectedImageIndex = Images.Icon.Input
            Repaint()
        End Sub

        ''' <summary>
        ''' A video child appears only while Video.FullPath is non-empty, which is why deleting a
        ''' video clears that path. Audio children follow the order of Movie.Audios.
        ''' </summary>
        Private Sub Repaint()
            Nodes.Clear()
            If Movie.Video.FullPath <> String.Empty Then Nodes.Add(New VideoNode(Movie.Video.FileName))
            For Each Audio As Audio In Movie.Audios
                Nodes.Add(New AudioNode(Audio))
            Next
            ExpandAll()
        End Sub
    End Class

    ''' <summary>
    ''' Shows only the video file name and keeps no reference to the model; edits reach the video
    ''' through the parent StreamNode's Movie.
    ''' </summary>
    Public Class VideoNode : Inherits TreeNode

        Public Sub New()
        End Sub
        Public Sub New(ByVal Video As String)
            Text = Video
            ImageIndex = Images.Icon.Video : SelectedImageIndex = Images.Icon.Video
        End Sub
    End Class

    Public Class AudioNode : Inherits TreeNode

        ''' <summary>
        ''' Kept so that moves, deletes and language changes can find this track in Movie.Audios.
        ''' </summary>
        Public Audio As Audio

        Public Sub New()
        End Sub
        Public Sub New(ByVal Audio As Audio)
            Me.Audio = Audio
            Text = Audio.ToString
            ImageIndex = Images.Icon.Audio : SelectedImageIndex = Images.Icon.Audio
        End Sub
    End Class
End Namespace
