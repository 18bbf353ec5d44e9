' Builds the main project editor: a list of projects on one side and a tree of the selected
' project's streams on the other, with fields that write each change straight back into the
' selected project or stream. Two read-only properties resolve the current project and stream, and
' every handler reads and writes through them. ActualizeControls copies the model into the fields,
' and EnableOutputType limits the output types to what the streams allow. Drops of files, folders
' or dragged movies go through CountFolders, ProcessDrop, DropFiles and DropFolders, which create
' projects and streams. The batch file is read into the list when the form loads and written back
' when processing starts.
Imports System.IO
Imports Muxxi.Data
Imports Muxxi.Settings
Imports Muxxi.OUTPUT
Imports Muxxi.OUTPUT.XMLBatchFile
Imports MultiMediaFile

Namespace UI
Public Class ProjectDialog

    Public Sub New()
        InitializeComponent()
        Icon = Images.Muxxi
        Text = Settings.Programm.Name
        StreamTree.ImageList = Images.List
    End Sub
    Private Sub ProjectDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim BatchFile As ArrayList
        SuspendLayout()
        ' A non-empty batch file moves into the dialog: its projects become the list, and the file
        ' is then overwritten with an empty list. With no file, or with an empty one, the list
        ' starts with a single new project.
        If File.Exists(Settings.Programm.XMLBatchFile) Then
            BatchFile = XMLBatchFile.Load(Settings.Programm.XMLBatchFile)
            If BatchFile.Count = 0 Then
                ProjectList.Add()
            Else
                ProjectList.Items = BatchFile
                Save(New ArrayList, Settings.Programm.XMLBatchFile)
            End If
        Else
            ProjectList.Add()
        End If
        ResumeLayout()
    End Sub
    ''' <summary>
    ''' Handles all four radio buttons and dispatches on their captions. Only the button being
    ''' checked changes the project type. Adding a new stream is enabled only while the DVD caption
    ''' is handled.
    ''' </summary>
    Private Sub OutputType_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optES.CheckedChanged, optMPG.CheckedChanged, optVOB.CheckedChanged, optDVD.CheckedChanged
        ' SelectedProject reads the list's selected item, so this handler does nothing while the
        ' list is still empty during start-up.
        If ProjectList.Items.Count = 0 Then Exit Sub
        Dim RadioButton As RadioButton = DirectCast(sender, RadioButton)
        Select Case RadioButton.Text
            Case "ES"
                If RadioButton.Checked Then SelectedProject.Type = ProjectType.ES
                btnNewStream.Enabled = False
            Case "MPG"
                If RadioButton.Checked Then SelectedProject.Type = ProjectType.MPG
                btnNewStream.Enabled = False
            Case "DVD"
                If RadioButton.Checked Then SelectedProject.Type = ProjectType.DVD
                btnNewStream.Enabled = True
            Case "VOB"
                If RadioButton.Checked Then SelectedProject.Type = ProjectType.VOB
                btnNewStream.Enabled = False
        End Select
    End Sub
    ''' <summary>
    ''' Setting Checked raises OutputType_CheckedChanged, which is what writes the type back into
    ''' the selected project.
    ''' </summary>
    Private Sub SetOutputType(ByVal OutputType As ProjectType)
        Select Case OutputType
            Case ProjectType.ES
                optES.Checked = True
            Case ProjectType.MPG
                optMPG.Checked = True
            Case ProjectType.DVD
                optDVD.Checked = True
            Case ProjectType.VOB
                optVOB.Checked = True
        End Select
    End Sub
    ''' <summary>
    ''' With more than one stream, only DVD output stays selectable. With a single stream, the
    ''' options depend on its input type: ES input cannot produce ES output, so a checked ES option
    ''' moves to MPG. Input types not listed leave the ES and MPG options as they were.
    ''' </summary>
    Private Sub EnableOutputType()
        If StreamTree.Count > 1 Then
            optES.Enabled = False
            optMPG.Enabled = False
            optVOB.Enabled = False
        Else
            Select Case SelectedStream.InputType
                Case InputType.ES
                    optES.Enabled = False
                    optMPG.Enabled = True
                    If optES.Checked Then optMPG.Checked = True
                Case InputType.MPG
                    optES.Enabled = True
                    optMPG.Enabled = True
            End Select
            optVOB.Enabled = True
        End If
    End Sub
    Private ReadOnly Property SelectedProject() As Project
        Get
            Return ProjectList.SelectedItem.Project
        End Get
    End Property
    ''' <summary>
    ''' With no tree node selected, this falls back to the project's first movie. That lets the
    ''' controls fill right after a project switch.
    ''' </summary>
    Private ReadOnly Property SelectedStream() As Movie
        Get
            If StreamTree.SelectedNode Is Nothing Then
                Return SelectedProject.Movies(0)
            Else
                Return StreamTree.SelectedStreamNode.Movie
            End If
        End Get
    End Property
    Private Sub StreamTree_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles StreamTree.AfterSelect
        ActualizeControls()
    End Sub
    Private Sub ProjectList_SelectionChanged() Handles ProjectList.SelectionChanged
        StreamTree.Project = SelectedProject
        ActualizeControls()
    End Sub
    ''' <summary>
    ''' Assigning the text boxes and checkboxes raises their change handlers, which write the same
    ''' values straight back into the model.
    ''' </summary>
    Private Sub ActualizeControls()
        txtProjectName.Text = SelectedProject.Text
        txtOutput.Text = SelectedProject.OutputPath
        SetOutputType(SelectedProject.Type)
        txtFilmLength.Text = SelectedStream.FilmLength
        txtChapterLength.Text = SelectedStream.ChapterLength
        ' The chapter length can be edited only while no chapter list is set, because a chapter
        ' list takes over chapter placement.
        If SelectedStream.ChapterDialog = String.Empty Then
            txtChapterLength.Enabled = True
        Else
            txtChapterLength.Enabled = False
        End If
        cbxKeepDVDStructure.Checked = SelectedProject.KeepDVDStructure
        cbxCreateDVDMenu.Checked = SelectedProject.CreateDVDMenu
        updVsplit.Value = SelectedStream.VSplit
        updAsplit.Value = SelectedStream.ASplit
        cbxGenerateIDD.Checked = SelectedStream.GenerateIDD
        EnableOutputType()
        If SelectedStream.Video.FullPath = String.Empty Then
            HelpBar.Text = String.Empty
        End If
    End Sub
    Private Sub txtProjectName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProjectName.TextChanged
        SelectedProject.Text = txtProjectName.Text
    End Sub
    Private Sub txtOutput_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOutput.TextChanged
        SelectedProject.OutputPath = txtOutput.Text
    End Sub
    ''' <summary>
    ''' IsNumeric accepts values that CShort then rounds or rejects. For example, "2.5" is stored as
    ''' 2 by banker's rounding, and "40000" exceeds the Short range and throws an OverflowException.
    ''' </summary>
    Private Sub txtFilmLength_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFilmLength.TextChanged
        If IsNumeric(txtFilmLength.Text) Then SelectedStream.FilmLength = CShort(txtFilmLength.Text)
    End Sub
    Private Sub txtChapterLength_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChapterLength.TextChanged
        If IsNumeric(txtChapterLength.Text) Then SelectedStream.ChapterLength = CShort(txtChapterLength.Text)
    End Sub
    Private Sub updVsplit_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles updVsplit.ValueChanged
        SelectedStream.VSplit = updVsplit.Value
    End Sub
    Private Sub updAsplit_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles updAsplit.ValueChanged
        SelectedStream.ASplit = updAsplit.Value
    End Sub
    Private Sub cbxGenerateIDD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxGenerateIDD.CheckedChanged
        SelectedStream.GenerateIDD = cbxGenerateIDD.Checked
    End Sub
    Private Sub cbxKeepDVDStructure_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxKeepDVDStructure.CheckedChanged
        SelectedProject.KeepDVDStructure = cbxKeepDVDStructure.Checked
    End Sub
    Private Sub cbxCreateMenu_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxCreateDVDMenu.CheckedChanged
        SelectedProject.CreateDVDMenu = cbxCreateDVDMenu.Checked
    End Sub
    Private Sub StreamTree_ActualizeOutput(ByVal Output As String) Handles StreamTree.ActualizeOutput
        txtOutput.Text = Output
    End Sub
    ''' <summary>
    ''' The list item is redrawn so that it reflects the new stream count, and the output options
    ''' are checked again because a second stream allows DVD only.
    ''' </summary>
    Private Sub StreamTree_StreamCountChanged() Handles StreamTree.StreamCountChanged
        ProjectList.SelectedItem.Invalidate()
        EnableOutputType()
    End Sub
    ''' <summary>
    ''' Both buttons share this handler and are told apart by their Tag strings.
    ''' </summary>
    Private Sub ProjectBar_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewProject.Click, btnDelProject.Click
        Dim Button As Button = DirectCast(sender, Button)
        Select Case Button.Tag.ToString
            Case "NewProject"
                ProjectList.Add()
            Case "DelProject"
                ProjectList.DeleteSelected()
        End Select
    End Sub
    Private Sub StreamBar_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewStream.Click, btnEditVideo.Click, btnAddAudio.Click, btnDelElement.Click
        Dim Button As Button = DirectCast(sender, Button)
        Select Case Button.Tag.ToString
            Case "NewStream"
                StreamTree.NewStream()
            Case "EditVideo"
                StreamTree.AddVideo()
            Case "AddAudio"
                StreamTree.AddAudio()
            Case "DelElement"
                StreamTree.DeleteSelected()
        End Select
    End Sub
    ''' <summary>
    ''' Moving streams can change which stream comes first, so the allowed output types are computed
    ''' again afterwards.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUp.Click
        StreamTree.MoveUp()
        EnableOutputType()
    End Sub
    Private Sub btnDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDown.Click
        StreamTree.MoveDown()
        EnableOutputType()
    End Sub
    ''' <summary>
    ''' The chapter list is edited as a string. Cancelling the dialog leaves both the list and the
    ''' enabled state of the length field unchanged.
    ''' </summary>
    Private Sub btnOpenChapterlist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenChapterlist.Click
        Dim ChapterDialog As New ChapterDialog
        ChapterDialog.ChapterList = SelectedStream.ChapterDialog
        If ChapterDialog.ShowDialog() = DialogResult.OK Then
            SelectedStream.ChapterDialog = ChapterDialog.ChapterList
            If SelectedStream.ChapterDialog = String.Empty Then
                txtChapterLength.Enabled = True
            Else
                txtChapterLength.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Processing is refused only when there is exactly one project and the selected stream has no
    ''' video. If a batch file already exists, the projects are appended to its end and the dialog
    ''' returns Cancel. Otherwise a new batch file is written and the dialog returns OK.
    ''' </summary>
    Private Sub btnStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles start.Click
        If ProjectList.Items.Count = 1 AndAlso SelectedStream.Video.FullPath = String.Empty Then
            MessageBox.Show("Es wurde noch kein Film angelegt, daher wird die Verarbeitung abgebrochen!", Programm.Name, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Else
            If File.Exists(Programm.XMLBatchFile) Then
                AddProjects(ProjectList.Items, Programm.XMLBatchFile, Position.Last)
                DialogResult = DialogResult.Cancel
            Else
                Save(ProjectList.Items, Programm.XMLBatchFile)
                DialogResult = DialogResult.OK
            End If
        End If
    End Sub
    ''' <summary>
    ''' Streams that still carry the "Neuer Film" placeholder name do not rename the project. Any
    ''' other stream name is used, followed by a space and today's date in yyyy-MM-dd form.
    ''' </summary>
    Private Sub btnActualizeName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnActualizeName.Click
        If SelectedStream.Text.StartsWith("Neuer Film") Then Exit Sub
        txtProjectName.Text = String.Format("{0} {1:yyyy-MM-dd}", SelectedStream.Text, Now)
    End Sub
    Private Sub btnOutputFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOutputFolder.Click
        Dim dlgFolderBrowser As New FolderBrowserDialog
        dlgFolderBrowser.Description = "Output-Folder wählen..."
        Select Case dlgFolderBrowser.ShowDialog
            Case DialogResult.OK
                txtOutput.Text = dlgFolderBrowser.SelectedPath
        End Select
    End Sub
    Private Sub mniStandardSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mniStandardSettings.Click
        Dim SettingsDialog As New SettingsDialog(SelectedProject)
        SettingsDialog.ShowDialog()
    End Sub
    ''' <summary>
    ''' An empty project file still leaves one blank project to edit. A non-empty file replaces the
    ''' whole current list.
    ''' </summary>
    Private Sub mniOpenProject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mniOpenProject.Click
        Dim Projects As ArrayList
        Dim dlgOpen As New OpenFileDialog
        dlgOpen.Filter = "Muxxi Projekt (*.mpf)|*.mpf|Alle Dateien (*.*)|*.*"
        dlgOpen.Multiselect = False
        dlgOpen.FilterIndex = 0
        With dlgOpen
            .RestoreDirectory = True
            .AddExtension = True
            .CheckFileExists = True
            .FileName = String.Empty
        End With
        If dlgOpen.ShowDialog = DialogResult.OK Then
            Projects = XMLBatchFile.Load(dlgOpen.FileName)
            If Projects.Count = 0 Then
                ProjectList.Add()
            Else
                ProjectList.Items = Projects
            End If
        End If
    End Sub
    Private Sub mniSaveAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mniSaveAll.Click
        Dim Text As String = String.Format("Projektliste {0:yyyy-MM-dd}", Now)
        SaveProjects(ProjectList.Items, Text)
    End Sub
    Private Sub mniSaveCurrent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mniSaveCurrent.Click
        Dim Projects As New ArrayList
        Projects.Add(SelectedProject)
        SaveProjects(Projects, SelectedProject.Text)
    End Sub
    ''' <summary>
    ''' The suggested file name is the title made legal for a file name, with ".mpf" appended. The
    ''' projects are saved only when the user confirms the dialog.
    ''' </summary>
    Private Sub SaveProjects(ByVal Projects As ArrayList, ByVal Text As String)
        Dim dlgSave As New SaveFileDialog
        dlgSave.Filter = "Muxxi Projekt (*.mpf)|*.mpf|Alle Dateien (*.*)|*.*"
        dlgSave.FilterIndex = 0
        With dlgSave
            .Title = String.Format("{0} speichern", Text)
            .RestoreDirectory = True
            .AddExtension = True
            .CheckFileExists = False
            .FileName = String.Format("{0}.mpf", Functions.GetLegalFilename(Text))
        End With
        If dlgSave.ShowDialog = DialogResult.OK Then
            Save(Projects, dlgSave.FileName)
        End If
    End Sub
    ''' <summary>
    ''' A drag starts only with the left button held down, and only when the tree holds more than
    ''' one stream. The node under the cursor is selected first, so the movie that is dragged is the
    ''' one under the mouse.
    ''' </summary>
    Private Sub StreamTree_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles StreamTree.MouseMove
        If e.Button = MouseButtons.Left Then
            If StreamTree.Count > 1 Then
                Dim NodeAtLocation As TreeNode = StreamTree.GetNodeAt(StreamTree.PointToClient(Control.MousePosition))
                If NodeAtLocation Is Nothing = False Then StreamTree.SelectedNode = NodeAtLocation
                Dim SelectedStream As StreamNode = StreamTree.SelectedStreamNode
                StreamTree.DoDragDrop(SelectedStream.Movie, DragDropEffects.All)
            End If
        End If
    End Sub
    Private Sub StreamTree_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles StreamTree.DragOver
        Dim Text As String
        ' KeyState bits used here: 1 = left button, 4 = SHIFT, 8 = CTRL. Any other combination,
        ' such as ALT or the right button, refuses the drop. Mono's drag from another program
        ' always gives 0, which counts as the left button alone. Movie drags are not accepted on
        ' the tree.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Only file drops get an effect here. Other payloads, including a dragged Movie, leave
            ' the effect at its default value.
            e.Effect = DragDropEffects.Move
            Select Case e.KeyState
                Case 0, 1 'LeftMouseButton
                    e.Effect = DragDropEffects.Move
                    Text = "SHIFT für nur Video-Dateien"
                Case 5 'LeftMouseButton + Shift
                    e.Effect = DragDropEffects.Move
                    Text = "Nur Video-Dateien übernehmen"
                Case Else
                    e.Effect = DragDropEffects.None
                    Text = "SHIFT für nur Video-Dateien"
            End Select
            ' The help text is written only when it changes, because DragOver fires on every mouse
            ' move.
            If HelpBar.Text <> Text Then HelpBar.Text = Text
        End If
    End Sub
    ''' <summary>
    ''' The KeyState values combine the bits described in the tree's DragOver handler. For example,
    ''' 13 = 1 + 4 + 8, which is the left button with SHIFT and CTRL. With CTRL held, the drop shows
    ''' as Copy, which here means one project holding several streams.
    ''' </summary>
    Private Sub ProjectList_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ProjectList.DragOver
        Dim Text As String
        If e.Data.GetDataPresent(GetType(Movie)) OrElse e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Select Case e.KeyState
                Case 0, 1 'LeftMouseButton
                    e.Effect = DragDropEffects.Move
                    Text = "STRG für ein Projekt mit mehreren Streams, SHIFT für nur Video-Dateien"
                Case 5 'LeftMouseButton + Shift
                    e.Effect = DragDropEffects.Move
                    Text = "Nur Video-Dateien übernehmen"
                Case 9 'LeftMouseButton + Control
                    e.Effect = DragDropEffects.Copy
                    Text = "Ein Projekt mit mehreren Streams"
                Case 13 'LeftMouseButton + Control + Shift
                    e.Effect = DragDropEffects.Copy
                    Text = "Ein Projekt mit mehreren Streams und nur Video-Dateien übernehmen"
                Case Else
                    e.Effect = DragDropEffects.None
                    Text = "STRG für ein Projekt mit mehreren Streams, SHIFT für nur Video-Dateien"
            End Select
            If HelpBar.Text <> Text Then HelpBar.Text = Text
        End If
    End Sub
    ''' <summary>
    ''' At drop time the mouse button has already been released, so KeyState carries only key bits:
    ''' 4 is SHIFT alone and 12 is SHIFT with CTRL, and both mean video files only.
    ''' </summary>
    Private Sub StreamTree_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles StreamTree.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim Files() As String = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
            Dim OnlyVideo As Boolean = False
            If e.KeyState = 4 OrElse e.KeyState = 12 Then OnlyVideo = True
            Dim NodeAtLocation As TreeNode = StreamTree.GetNodeAt(StreamTree.PointToClient(Control.MousePosition))
            If NodeAtLocation Is Nothing = False Then StreamTree.SelectedNode = NodeAtLocation
            ' A DVD project whose selected stream already has video gets a new, empty stream
            ' first, so the dropped files do not land on an existing film.
            If SelectedStream.Video.FullPath <> String.Empty AndAlso SelectedProject.Type = ProjectType.DVD Then StreamTree.NewStream()
            ProcessDrop(Files, MessageResultEnum.Add, OnlyVideo)
        End If
    End Sub
    Private Sub ProjectList_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ProjectList.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim Files() As String = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
            Dim OnlyVideo As Boolean = False
            If e.KeyState = 4 OrElse e.KeyState = 12 Then OnlyVideo = True
            ' With zero or one project's worth of material, the drop goes straight to DropFiles,
            ' which may create a project. With more, CTRL (8 or 12) puts everything into one
            ' project and no CTRL (0 or 4) creates one project each. Any other key state, such as
            ' ALT, cancels the drop.
            Select Case CountFolders(Files)
                Case 0, 1
                    DropFiles(Files, True, OnlyVideo)
                Case Else
                    Dim Result As MessageResultEnum
                    Select Case e.KeyState
                        Case 8, 12
                            Result = MessageResultEnum.One
                        Case 0, 4
                            Result = MessageResultEnum.Many
                        Case Else
                            Exit Sub
                    End Select
                    ProcessDrop(Files, Result, OnlyVideo)
            End Select
        ElseIf e.Data.GetDataPresent(GetType(Movie)) Then
            Dim Movie As Movie = DirectCast(e.Data.GetData(GetType(Movie)), Movie)
            ' A dragged movie is first removed from the project it came from. Dropping it on the
            ' empty list area always creates a new project for it.
            SelectedProject.Movies.Remove(Movie)
            If TypeOf sender Is ProjectList Then
                DropStream(Movie, True)
            ElseIf TypeOf sender Is ProjectListItem Then
                ProjectList.SelectedItem = DirectCast(sender, ProjectListItem)
                StreamTree.Project = SelectedProject
                ActualizeControls()
                ' When dropped onto a project item, that project becomes current. With CTRL alone
                ' (8), the movie fills the project only if its stream is still empty; otherwise it
                ' gets a new project. Without CTRL, it also joins a DVD project that already has
                ' films.
                If e.KeyState = 8 Then
                    If SelectedStream.Video.FullPath = String.Empty Then
                        DropStream(Movie, False)
                    Else
                        DropStream(Movie, True)
                    End If
                Else
                    If SelectedProject.Type = ProjectType.DVD OrElse SelectedStream.Video.FullPath = String.Empty Then
                        DropStream(Movie, False)
                    Else
                        DropStream(Movie, True)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unless SHIFT was held or the hint was switched off, a hint about SHIFT is shown first.
    ''' Cancelling the hint aborts the whole drop, and the dialog's "show again" choice is stored in
    ''' Tipps.SHIFT_OnlyVideo.
    ''' </summary>
    Private Sub ProcessDrop(ByVal Files() As String, ByVal MessageResult As MessageResultEnum, ByVal OnlyVideo As Boolean)
        HelpBar.Text = String.Empty
        If Not OnlyVideo Then
            If Not Tipps.SHIFT_OnlyVideo Then
                Dim Result As MessageResultEnum = MessageDialog.Show(String.Format("Wenn Sie während des Hinzufügens von Streams{0}mittels Drag'n Drop die SHIFT-Taste gedrückt{0}halten, dann berücksichtigt Muxxi beim Anlegen{0}der neuen Streams nur Video-Dateien und{0}wählt erst bei der weiteren Verarbeitung{0}selbständig die notwendigen Audio-Dateien aus!", vbCrLf), "Hinweis", MessageButtonEnum.OkCancel, MessageIconEnum.Information, True)
                If Result = MessageResultEnum.Cancel Then Exit Sub
                Tipps.SHIFT_OnlyVideo = MessageDialog.ShowAgain
            End If
        End If
        Dim start As Date = Now
        SuspendLayout()
        ' One puts everything into the current project, which must be DVD; otherwise a warning is
        ' shown and layout resumes before leaving. Add opens a new project if the current stream
        ' already has video, forces DVD output and fills that project. Many lets DropFiles create
        ' projects.
        Select Case MessageResult
            Case MessageResultEnum.One
                If SelectedProject.Type = ProjectType.DVD Then
                    DropFiles(Files, False, OnlyVideo)
                Else
                    MessageBox.Show("Mehrere Filme in einem Projekt sind nur bei einer DVD möglich." & vbCrLf & _
                        "Bitte legen Sie für den zweiten Film ein neues Projekt an, um" & vbCrLf & "eine gleichzeitige Verarbeitung zu ermöglichen.", "Muxxi", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ResumeLayout()
                    Exit Sub
                End If
            Case MessageResultEnum.Add
                If SelectedStream.Video.FullPath <> String.Empty Then ProjectList.Add()
                SetOutputType(ProjectType.DVD)
                DropFiles(Files, False, OnlyVideo)
            Case MessageResultEnum.Many
                DropFiles(Files, True, OnlyVideo)
        End Select
        ResumeLayout()
        ' The time taken by the drop is written to the console.
        Dim debug As TimeSpan = Now.Subtract(start)
        Console.WriteLine(debug.ToString)
    End Sub
    ''' <summary>
    ''' A path counts as a folder when its attributes render exactly as "Directory" or when it has
    ''' no extension. A folder holding matching media files counts as one project. A folder without
    ''' them is searched through its subfolders. Loose media files together add just one, because
    ''' VideoCount is set rather than incremented. For example, two media folders plus three loose
    ''' .ac3 files give 2 + 1 = 3.
    ''' </summary>
    Private Function CountFolders(ByVal Folders() As String) As Short
        Dim ProjectCount As Short = 0
        Dim VideoCount As Short = 0
        For Each Folder As String In Folders
            If New DirectoryInfo(Folder).Attributes.ToString = "Directory" OrElse Path.GetExtension(Folder) = String.Empty Then
                Dim Files() As String = Functions.GetFiles(New DirectoryInfo(Folder), "*.mpv;*.mp2;*.ac3;*.vpes;*.apes")
                If Files.Length = 0 Then
                    ProjectCount += CountFolders(Functions.GetFolders(New DirectoryInfo(Folder)))
                Else
                    ProjectCount += 1
                End If
            Else
                Select Case Path.GetExtension(Folder)
                    Case ".mpv", ".mp2", ".ac3", ".vpes", ".apes"
                        VideoCount = 1
                End Select
            End If
        Next
        Return CShort(ProjectCount + VideoCount)
    End Function
    ''' <summary>
    ''' When CreateProject is set, a new project is added before the movie is placed. The project
    ''' takes its output path from the movie if it has none yet. An empty first stream is replaced
    ''' by the movie instead of leaving an empty stream in front of it.
    ''' </summary>
    Private Sub DropStream(ByVal Movie As Movie, ByVal CreateProject As Boolean)
        If CreateProject Then ProjectList.Add()
        If SelectedProject.OutputPath = String.Empty Then SelectedProject.SetOutput(Movie)
        If SelectedStream.Video.FullPath = String.Empty Then
            SelectedProject.Movies(0) = Movie
        Else
            SelectedProject.AddMovie(Movie)
        End If
        StreamTree.Repaint(Movie)
    End Sub
    ''' <summary>
    ''' Loose files are scanned and added to the current stream: audio is skipped when only video is
    ''' wanted, and other file types are ignored. The same array is then passed to DropFolders,
    ''' which handles the folder entries. The new-stream check at the start is what gives each
    ''' folder its own stream when DropFolders calls back with CreateProjects set to False.
    ''' </summary>
    Private Sub DropFiles(ByVal Files() As String, ByVal CreateProjects As Boolean, ByVal OnlyVideo As Boolean)
        If CreateProjects Then
            If SelectedStream.Video.FullPath <> String.Empty Then ProjectList.Add()
        End If
        If SelectedStream.Video.FullPath <> String.Empty Then StreamTree.NewStream()
        For Each File As String In Files
            If New DirectoryInfo(File).Attributes.ToString <> "Directory" AndAlso Path.GetExtension(File) <> String.Empty Then
                Dim ScanFile As New MultiMediaFile.ScanFile(File)
                Select Case ScanFile.FileType
                    Case MultiMediaFile.FileType.Audio
                        If Not OnlyVideo Then StreamTree.AddAudio(File, ScanFile.AudioInfo)
                    Case MultiMediaFile.FileType.Video
                        StreamTree.AddVideo(File, ScanFile.VideoInfo, ScanFile.IsPES)
                End Select
            End If
        Next
        DropFolders(Files, CreateProjects, OnlyVideo)
    End Sub
    ''' <summary>
    ''' Folders are walked depth first until one containing media files is found, and those files
    ''' then go through DropFiles. When CreateProjects is set, each such folder starts a new project
    ''' unless the current stream is still empty. The recursion ends because the file paths passed
    ''' down all have extensions and are skipped here.
    ''' </summary>
    Private Sub DropFolders(ByVal Folders As String(), ByVal CreateProjects As Boolean, ByVal OnlyVideo As Boolean)
        For Each Folder As String In Folders
            If New DirectoryInfo(Folder).Attributes.ToString = "Directory" OrElse Path.GetExtension(Folder) = String.Empty Then
                Dim Files() As String = Functions.GetFiles(New DirectoryInfo(Folder), "*.mpv;*.mp2;*.ac3;*.vpes;*.apes")
                If Files.Length = 0 Then
                    DropFolders(Functions.GetFolders(New DirectoryInfo(Folder)), CreateProjects, OnlyVideo)
                Else
                    If CreateProjects Then
                        If SelectedStream.Video.FullPath <> String.Empty Then ProjectList.Add()
                    End If
                    DropFiles(Files, False, OnlyVideo)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Copies the project references into the other form's structure view inside BeginUpdate and
    ''' EndUpdate, and selects the first project if there is any. The form is then shown modally and
    ''' disposed once it closes.
    ''' </summary>
    Private Sub ImageButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImageButton1.Click
        Dim fx As New Form1
        fx.ProjectStructure1.BeginUpdate()
        For Each item As Project In ProjectList.Items
            fx.ProjectStructure1.Projects.Add(item)
        Next
        If fx.ProjectStructure1.Projects.Count <> 0 Then fx.ProjectStructure1.SelectedProject = fx.ProjectStructure1.Projects.Item(0)
        fx.ProjectStructure1.EndUpdate()
        fx.ShowDialog()
        fx.Dispose()
    End Sub
    Private Sub mniAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mniAbout.Click
        AboutDialog.ShowDialog()
    End Sub

End Class
End Namespace
