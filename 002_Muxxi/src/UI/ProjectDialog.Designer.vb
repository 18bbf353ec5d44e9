Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProjectDialog
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colType As System.Windows.Forms.ColumnHeader
    Friend WithEvents colStreams As System.Windows.Forms.ColumnHeader
    Friend WithEvents colOutput As System.Windows.Forms.ColumnHeader
    Friend WithEvents grpStreams As System.Windows.Forms.GroupBox
    Friend WithEvents lblProjectName As System.Windows.Forms.Label
    Friend WithEvents txtProjectName As System.Windows.Forms.TextBox
    Friend WithEvents txtOutput As System.Windows.Forms.TextBox
    Friend WithEvents CenterFrame As System.Windows.Forms.Panel
    Friend WithEvents cbxKeepDVDStructure As System.Windows.Forms.CheckBox
    Friend WithEvents grpOutputType As System.Windows.Forms.GroupBox
    Friend WithEvents optES As System.Windows.Forms.RadioButton
    Friend WithEvents optMPG As System.Windows.Forms.RadioButton
    Friend WithEvents optVOB As System.Windows.Forms.RadioButton
    Friend WithEvents optDVD As System.Windows.Forms.RadioButton
    Friend WithEvents StreamTree As Muxxi.UI.StreamTree
    Friend WithEvents start As System.Windows.Forms.Button
    Friend WithEvents btnActualizeName As ImageButton
    Friend WithEvents QuickInfo As System.Windows.Forms.ToolTip
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents grpAutoCut As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents updAsplit As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblVsplit2 As System.Windows.Forms.Label
    Friend WithEvents updVsplit As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblVsplit As System.Windows.Forms.Label
    Friend WithEvents cbxGenerateIDD As System.Windows.Forms.CheckBox
    Friend WithEvents txtFilmLength As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtChapterLength As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnNewStream As ImageButton
    Friend WithEvents btnEditVideo As ImageButton
    Friend WithEvents btnAddAudio As ImageButton
    Friend WithEvents btnDelElement As ImageButton
    Friend WithEvents btnOutputFolder As ImageButton
    Friend WithEvents mniProjects As System.Windows.Forms.MenuItem
    Friend WithEvents mniStandardSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mniOpenProject As System.Windows.Forms.MenuItem
    Friend WithEvents mniSaveProject As System.Windows.Forms.MenuItem
    Friend WithEvents mniSaveAll As System.Windows.Forms.MenuItem
    Friend WithEvents mniSaveCurrent As System.Windows.Forms.MenuItem
    Friend WithEvents btnOpenChapterlist As ImageButton
    Friend WithEvents HelpBar As System.Windows.Forms.StatusBar
    Friend WithEvents BottomFrame As System.Windows.Forms.Panel
    Friend WithEvents btnDelProject As ImageButton
    Friend WithEvents btnNewProject As ImageButton
    Friend WithEvents ProjectList As Muxxi.UI.ProjectList
    Friend WithEvents btnUp As ImageButton
    Friend WithEvents btnDown As ImageButton
    Friend WithEvents cbxCreateDVDMenu As System.Windows.Forms.CheckBox
    Friend WithEvents mniHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mniAbout As System.Windows.Forms.MenuItem
    Friend WithEvents ImageButton1 As ImageButton

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProjectDialog))
        Me.MainMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.mniProjects = New System.Windows.Forms.MenuItem
        Me.mniOpenProject = New System.Windows.Forms.MenuItem
        Me.mniSaveProject = New System.Windows.Forms.MenuItem
        Me.mniSaveAll = New System.Windows.Forms.MenuItem
        Me.mniSaveCurrent = New System.Windows.Forms.MenuItem
        Me.mniStandardSettings = New System.Windows.Forms.MenuItem
        Me.mniHelp = New System.Windows.Forms.MenuItem
        Me.colName = New System.Windows.Forms.ColumnHeader
        Me.colType = New System.Windows.Forms.ColumnHeader
        Me.colStreams = New System.Windows.Forms.ColumnHeader
        Me.colOutput = New System.Windows.Forms.ColumnHeader
        Me.grpStreams = New System.Windows.Forms.GroupBox
        Me.btnDown = New Muxxi.UI.ImageButton
        Me.btnUp = New Muxxi.UI.ImageButton
        Me.btnDelElement = New Muxxi.UI.ImageButton
        Me.btnAddAudio = New Muxxi.UI.ImageButton
        Me.btnEditVideo = New Muxxi.UI.ImageButton
        Me.btnNewStream = New Muxxi.UI.ImageButton
        Me.StreamTree = New Muxxi.UI.StreamTree
        Me.lblProjectName = New System.Windows.Forms.Label
        Me.txtProjectName = New System.Windows.Forms.TextBox
        Me.txtOutput = New System.Windows.Forms.TextBox
        Me.CenterFrame = New System.Windows.Forms.Panel
        Me.ImageButton1 = New Muxxi.UI.ImageButton
        Me.btnOutputFolder = New Muxxi.UI.ImageButton
        Me.btnActualizeName = New Muxxi.UI.ImageButton
        Me.start = New System.Windows.Forms.Button
        Me.grp = New System.Windows.Forms.GroupBox
        Me.grpAutoCut = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.updAsplit = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblVsplit2 = New System.Windows.Forms.Label
        Me.updVsplit = New System.Windows.Forms.NumericUpDown
        Me.lblVsplit = New System.Windows.Forms.Label
        Me.cbxGenerateIDD = New System.Windows.Forms.CheckBox
        Me.txtFilmLength = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtChapterLength = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cbxKeepDVDStructure = New System.Windows.Forms.CheckBox
        Me.grpOutputType = New System.Windows.Forms.GroupBox
        Me.optES = New System.Windows.Forms.RadioButton
        Me.optMPG = New System.Windows.Forms.RadioButton
        Me.optVOB = New System.Windows.Forms.RadioButton
        Me.optDVD = New System.Windows.Forms.RadioButton
        Me.btnOpenChapterlist = New Muxxi.UI.ImageButton
        Me.cbxCreateDVDMenu = New System.Windows.Forms.CheckBox
        Me.QuickInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnDelProject = New Muxxi.UI.ImageButton
        Me.btnNewProject = New Muxxi.UI.ImageButton
        Me.HelpBar = New System.Windows.Forms.StatusBar
        Me.BottomFrame = New System.Windows.Forms.Panel
        Me.ProjectList = New Muxxi.UI.ProjectList
        Me.mniAbout = New System.Windows.Forms.MenuItem
        Me.grpStreams.SuspendLayout()
        Me.CenterFrame.SuspendLayout()
        Me.grp.SuspendLayout()
        Me.grpAutoCut.SuspendLayout()
        CType(Me.updAsplit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updVsplit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOutputType.SuspendLayout()
        Me.BottomFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mniProjects, Me.mniStandardSettings, Me.mniHelp})
        '
        'mniProjects
        '
        Me.mniProjects.Index = 0
        Me.mniProjects.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mniOpenProject, Me.mniSaveProject})
        Me.mniProjects.Text = "Projekte"
        '
        'mniOpenProject
        '
        Me.mniOpenProject.Index = 0
        Me.mniOpenProject.Text = "Öffnen"
        '
        'mniSaveProject
        '
        Me.mniSaveProject.Index = 1
        Me.mniSaveProject.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mniSaveAll, Me.mniSaveCurrent})
        Me.mniSaveProject.Text = "Speichern"
        '
        'mniSaveAll
        '
        Me.mniSaveAll.Index = 0
        Me.mniSaveAll.Text = "Alle"
        '
        'mniSaveCurrent
        '
        Me.mniSaveCurrent.Index = 1
        Me.mniSaveCurrent.Text = "Markiert"
        '
        'mniStandardSettings
        '
        Me.mniStandardSettings.Index = 1
        Me.mniStandardSettings.Text = "Einstellungen"
        '
        'mniHelp
        '
        Me.mniHelp.Index = 2
        Me.mniHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mniAbout})
        Me.mniHelp.Text = "Hilfe"
        '
        'colName
        '
        Me.colName.Text = "Project Name"
        Me.colName.Width = 200
        '
        'colType
        '
        Me.colType.Text = "Type"
        Me.colType.Width = 45
        '
        'colStreams
        '
        Me.colStreams.Text = "Anzahl"
        Me.colStreams.Width = 50
        '
        'colOutput
        '
        Me.colOutput.Text = "Zielverzeichnis"
        Me.colOutput.Width = 475
        '
        'grpStreams
        '
        Me.grpStreams.Controls.Add(Me.btnDown)
        Me.grpStreams.Controls.Add(Me.btnUp)
        Me.grpStreams.Controls.Add(Me.btnDelElement)
        Me.grpStreams.Controls.Add(Me.btnAddAudio)
        Me.grpStreams.Controls.Add(Me.btnEditVideo)
        Me.grpStreams.Controls.Add(Me.btnNewStream)
        Me.grpStreams.Controls.Add(Me.StreamTree)
        Me.grpStreams.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpStreams.Location = New System.Drawing.Point(8, 56)
        Me.grpStreams.Name = "grpStreams"
        Me.grpStreams.Size = New System.Drawing.Size(544, 224)
        Me.grpStreams.TabIndex = 31
        Me.grpStreams.TabStop = False
        Me.grpStreams.Text = "Streams"
        '
        'btnDown
        '
        Me.btnDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDown.Image = CType(resources.GetObject("btnDown.Image"), System.Drawing.Image)
        Me.btnDown.Location = New System.Drawing.Point(5, 136)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(24, 24)
        Me.btnDown.TabIndex = 48
        Me.btnDown.Tag = "AddAudio"
        Me.btnDown.ThemedImage = Nothing
        Me.QuickInfo.SetToolTip(Me.btnDown, "In der Auflistung nach unten")
        '
        'btnUp
        '
        Me.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUp.Image = CType(resources.GetObject("btnUp.Image"), System.Drawing.Image)
        Me.btnUp.Location = New System.Drawing.Point(5, 112)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(24, 24)
        Me.btnUp.TabIndex = 47
        Me.btnUp.Tag = "EditVideo"
        Me.btnUp.ThemedImage = Nothing
        Me.QuickInfo.SetToolTip(Me.btnUp, "In der Auflistung nach oben")
        '
        'btnDelElement
        '
        Me.btnDelElement.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelElement.Image = CType(resources.GetObject("btnDelElement.Image"), System.Drawing.Image)
        Me.btnDelElement.Location = New System.Drawing.Point(5, 192)
        Me.btnDelElement.Name = "btnDelElement"
        Me.btnDelElement.Size = New System.Drawing.Size(24, 24)
        Me.btnDelElement.TabIndex = 46
        Me.btnDelElement.Tag = "DelElement"
        Me.btnDelElement.ThemedImage = Nothing
        Me.QuickInfo.SetToolTip(Me.btnDelElement, "Markiertes Element löschen")
        '
        'btnAddAudio
        '
        Me.btnAddAudio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddAudio.Image = CType(resources.GetObject("btnAddAudio.Image"), System.Drawing.Image)
        Me.btnAddAudio.Location = New System.Drawing.Point(5, 64)
        Me.btnAddAudio.Name = "btnAddAudio"
        Me.btnAddAudio.Size = New System.Drawing.Size(24, 24)
        Me.btnAddAudio.TabIndex = 45
        Me.btnAddAudio.Tag = "AddAudio"
        Me.btnAddAudio.ThemedImage = Nothing
        Me.QuickInfo.SetToolTip(Me.btnAddAudio, "Audio-Datei hinzufügen")
        '
        'btnEditVideo
        '
        Me.btnEditVideo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEditVideo.Image = CType(resources.GetObject("btnEditVideo.Image"), System.Drawing.Image)
        Me.btnEditVideo.Location = New System.Drawing.Point(5, 40)
        Me.btnEditVideo.Name = "btnEditVideo"
        Me.btnEditVideo.Size = New System.Drawing.Size(24, 24)
        Me.btnEditVideo.TabIndex = 44
        Me.btnEditVideo.Tag = "EditVideo"
        Me.btnEditVideo.ThemedImage = Nothing
        Me.QuickInfo.SetToolTip(Me.btnEditVideo, "Video-Datei wählen")
        '
        'btnNewStream
        '
        Me.btnNewStream.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNewStream.GenerateDisabledImage = True
        Me.btnNewStream.Image = CType(resources.GetObject("btnNewStream.Image"), System.Drawing.Image)
        Me.btnNewStream.Location = New System.Drawing.Point(5, 16)
        Me.btnNewStream.Name = "btnNewStream"
        Me.btnNewStream.Size = New System.Drawing.Size(24, 24)
        Me.btnNewStream.TabIndex = 43
        Me.btnNewStream.Tag = "NewStream"
        Me.btnNewStream.ThemedImage = Nothing
        Me.QuickInfo.SetToolTip(Me.btnNewStream, "Neuen Stream hinzufügen")
        '
        'StreamTree
        '
        Me.StreamTree.AllowDrop = True
        Me.StreamTree.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StreamTree.FullRowSelect = True
        Me.StreamTree.HideSelection = False
        Me.StreamTree.Location = New System.Drawing.Point(32, 16)
        Me.StreamTree.Name = "StreamTree"
        Me.StreamTree.Project = Nothing
        Me.StreamTree.ShowLines = False
        Me.StreamTree.Size = New System.Drawing.Size(504, 200)
        Me.StreamTree.TabIndex = 0
        '
        'lblProjectName
        '
        Me.lblProjectName.Location = New System.Drawing.Point(8, 8)
        Me.lblProjectName.Name = "lblProjectName"
        Me.lblProjectName.Size = New System.Drawing.Size(112, 16)
        Me.lblProjectName.TabIndex = 30
        Me.lblProjectName.Text = "Projekt Bezeichnung"
        '
        'txtProjectName
        '
        Me.txtProjectName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjectName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProjectName.Location = New System.Drawing.Point(8, 24)
        Me.txtProjectName.Name = "txtProjectName"
        Me.txtProjectName.Size = New System.Drawing.Size(512, 20)
        Me.txtProjectName.TabIndex = 29
        '
        'txtOutput
        '
        Me.txtOutput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOutput.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOutput.Location = New System.Drawing.Point(8, 288)
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.Size = New System.Drawing.Size(640, 20)
        Me.txtOutput.TabIndex = 22
        '
        'CenterFrame
        '
        Me.CenterFrame.BackColor = System.Drawing.SystemColors.Control
        Me.CenterFrame.Controls.Add(Me.ImageButton1)
        Me.CenterFrame.Controls.Add(Me.btnOutputFolder)
        Me.CenterFrame.Controls.Add(Me.btnActualizeName)
        Me.CenterFrame.Controls.Add(Me.start)
        Me.CenterFrame.Controls.Add(Me.grp)
        Me.CenterFrame.Controls.Add(Me.grpStreams)
        Me.CenterFrame.Controls.Add(Me.lblProjectName)
        Me.CenterFrame.Controls.Add(Me.txtProjectName)
        Me.CenterFrame.Controls.Add(Me.txtOutput)
        Me.CenterFrame.Dock = System.Windows.Forms.DockStyle.Top
        Me.CenterFrame.Location = New System.Drawing.Point(0, 0)
        Me.CenterFrame.Name = "CenterFrame"
        Me.CenterFrame.Size = New System.Drawing.Size(794, 320)
        Me.CenterFrame.TabIndex = 5
        '
        'ImageButton1
        '
        Me.ImageButton1.Enabled = False
        Me.ImageButton1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ImageButton1.Location = New System.Drawing.Point(688, 288)
        Me.ImageButton1.Name = "ImageButton1"
        Me.ImageButton1.Size = New System.Drawing.Size(24, 24)
        Me.ImageButton1.TabIndex = 48
        Me.ImageButton1.Tag = ""
        Me.ImageButton1.ThemedImage = Nothing
        Me.QuickInfo.SetToolTip(Me.ImageButton1, "Output Verzeichnis wählen")
        Me.ImageButton1.Visible = False
        '
        'btnOutputFolder
        '
        Me.btnOutputFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOutputFolder.Image = CType(resources.GetObject("btnOutputFolder.Image"), System.Drawing.Image)
        Me.btnOutputFolder.Location = New System.Drawing.Point(656, 286)
        Me.btnOutputFolder.Name = "btnOutputFolder"
        Me.btnOutputFolder.Size = New System.Drawing.Size(24, 24)
        Me.btnOutputFolder.TabIndex = 47
        Me.btnOutputFolder.Tag = ""
        Me.btnOutputFolder.ThemedImage = Nothing
        Me.QuickInfo.SetToolTip(Me.btnOutputFolder, "Output Verzeichnis wählen")
        '
        'btnActualizeName
        '
        Me.btnActualizeName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnActualizeName.Image = CType(resources.GetObject("btnActualizeName.Image"), System.Drawing.Image)
        Me.btnActualizeName.Location = New System.Drawing.Point(528, 22)
        Me.btnActualizeName.Name = "btnActualizeName"
        Me.btnActualizeName.Size = New System.Drawing.Size(24, 24)
        Me.btnActualizeName.TabIndex = 42
        Me.btnActualizeName.ThemedImage = Nothing
        Me.QuickInfo.SetToolTip(Me.btnActualizeName, "Streamname als Projektname übernehmen")
        '
        'start
        '
        Me.start.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.start.Location = New System.Drawing.Point(735, 288)
        Me.start.Name = "start"
        Me.start.Size = New System.Drawing.Size(56, 24)
        Me.start.TabIndex = 41
        Me.start.Text = "Start"
        '
        'grp
        '
        Me.grp.Controls.Add(Me.grpAutoCut)
        Me.grp.Controls.Add(Me.cbxGenerateIDD)
        Me.grp.Controls.Add(Me.txtFilmLength)
        Me.grp.Controls.Add(Me.Label2)
        Me.grp.Controls.Add(Me.txtChapterLength)
        Me.grp.Controls.Add(Me.Label3)
        Me.grp.Controls.Add(Me.cbxKeepDVDStructure)
        Me.grp.Controls.Add(Me.grpOutputType)
        Me.grp.Controls.Add(Me.btnOpenChapterlist)
        Me.grp.Controls.Add(Me.cbxCreateDVDMenu)
        Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp.Location = New System.Drawing.Point(560, 8)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(232, 272)
        Me.grp.TabIndex = 40
        Me.grp.TabStop = False
        Me.grp.Text = "Projekt Eigenschaften"
        '
        'grpAutoCut
        '
        Me.grpAutoCut.Controls.Add(Me.Label5)
        Me.grpAutoCut.Controls.Add(Me.updAsplit)
        Me.grpAutoCut.Controls.Add(Me.Label6)
        Me.grpAutoCut.Controls.Add(Me.lblVsplit2)
        Me.grpAutoCut.Controls.Add(Me.updVsplit)
        Me.grpAutoCut.Controls.Add(Me.lblVsplit)
        Me.grpAutoCut.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpAutoCut.Location = New System.Drawing.Point(8, 72)
        Me.grpAutoCut.Name = "grpAutoCut"
        Me.grpAutoCut.Size = New System.Drawing.Size(216, 64)
        Me.grpAutoCut.TabIndex = 57
        Me.grpAutoCut.TabStop = False
        Me.grpAutoCut.Text = "automatischer Schnitt"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(136, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Sequenzen"
        '
        'updAsplit
        '
        Me.updAsplit.Location = New System.Drawing.Point(96, 38)
        Me.updAsplit.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.updAsplit.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.updAsplit.Name = "updAsplit"
        Me.updAsplit.Size = New System.Drawing.Size(40, 20)
        Me.updAsplit.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 16)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Audio-Split nach "
        '
        'lblVsplit2
        '
        Me.lblVsplit2.Location = New System.Drawing.Point(136, 16)
        Me.lblVsplit2.Name = "lblVsplit2"
        Me.lblVsplit2.Size = New System.Drawing.Size(64, 16)
        Me.lblVsplit2.TabIndex = 4
        Me.lblVsplit2.Text = "Sequenzen"
        '
        'updVsplit
        '
        Me.updVsplit.Location = New System.Drawing.Point(96, 14)
        Me.updVsplit.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.updVsplit.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.updVsplit.Name = "updVsplit"
        Me.updVsplit.Size = New System.Drawing.Size(40, 20)
        Me.updVsplit.TabIndex = 3
        '
        'lblVsplit
        '
        Me.lblVsplit.Location = New System.Drawing.Point(8, 16)
        Me.lblVsplit.Name = "lblVsplit"
        Me.lblVsplit.Size = New System.Drawing.Size(96, 16)
        Me.lblVsplit.TabIndex = 2
        Me.lblVsplit.Text = "Video-Split nach "
        '
        'cbxGenerateIDD
        '
        Me.cbxGenerateIDD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxGenerateIDD.Location = New System.Drawing.Point(8, 192)
        Me.cbxGenerateIDD.Name = "cbxGenerateIDD"
        Me.cbxGenerateIDD.Size = New System.Drawing.Size(192, 24)
        Me.cbxGenerateIDD.TabIndex = 58
        Me.cbxGenerateIDD.Text = "MPEG2-Schnitt IDD erstellen"
        '
        'txtFilmLength
        '
        Me.txtFilmLength.BackColor = System.Drawing.SystemColors.Info
        Me.txtFilmLength.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFilmLength.Location = New System.Drawing.Point(168, 144)
        Me.txtFilmLength.Name = "txtFilmLength"
        Me.txtFilmLength.Size = New System.Drawing.Size(56, 20)
        Me.txtFilmLength.TabIndex = 54
        Me.txtFilmLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 144)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 16)
        Me.Label2.TabIndex = 53
        Me.Label2.Text = "Filmlänge in Minuten"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtChapterLength
        '
        Me.txtChapterLength.BackColor = System.Drawing.SystemColors.Info
        Me.txtChapterLength.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtChapterLength.Location = New System.Drawing.Point(168, 168)
        Me.txtChapterLength.Name = "txtChapterLength"
        Me.txtChapterLength.Size = New System.Drawing.Size(32, 20)
        Me.txtChapterLength.TabIndex = 56
        Me.txtChapterLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 168)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 16)
        Me.Label3.TabIndex = 55
        Me.Label3.Text = "Kapitellänge in Minuten"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cbxKeepDVDStructure
        '
        Me.cbxKeepDVDStructure.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxKeepDVDStructure.Location = New System.Drawing.Point(8, 216)
        Me.cbxKeepDVDStructure.Name = "cbxKeepDVDStructure"
        Me.cbxKeepDVDStructure.Size = New System.Drawing.Size(192, 24)
        Me.cbxKeepDVDStructure.TabIndex = 44
        Me.cbxKeepDVDStructure.Text = "Vorhandene DVD Stuktur behalten"
        '
        'grpOutputType
        '
        Me.grpOutputType.Controls.Add(Me.optES)
        Me.grpOutputType.Controls.Add(Me.optMPG)
        Me.grpOutputType.Controls.Add(Me.optVOB)
        Me.grpOutputType.Controls.Add(Me.optDVD)
        Me.grpOutputType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpOutputType.Location = New System.Drawing.Point(8, 16)
        Me.grpOutputType.Name = "grpOutputType"
        Me.grpOutputType.Size = New System.Drawing.Size(216, 48)
        Me.grpOutputType.TabIndex = 39
        Me.grpOutputType.TabStop = False
        Me.grpOutputType.Text = "Ausgabetyp"
        '
        'optES
        '
        Me.optES.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optES.Location = New System.Drawing.Point(16, 16)
        Me.optES.Name = "optES"
        Me.optES.Size = New System.Drawing.Size(48, 24)
        Me.optES.TabIndex = 0
        Me.optES.Text = "ES"
        '
        'optMPG
        '
        Me.optMPG.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optMPG.Location = New System.Drawing.Point(64, 16)
        Me.optMPG.Name = "optMPG"
        Me.optMPG.Size = New System.Drawing.Size(48, 24)
        Me.optMPG.TabIndex = 1
        Me.optMPG.Text = "MPG"
        '
        'optVOB
        '
        Me.optVOB.Checked = True
        Me.optVOB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optVOB.Location = New System.Drawing.Point(160, 16)
        Me.optVOB.Name = "optVOB"
        Me.optVOB.Size = New System.Drawing.Size(48, 24)
        Me.optVOB.TabIndex = 2
        Me.optVOB.TabStop = True
        Me.optVOB.Text = "VOB"
        '
        'optDVD
        '
        Me.optDVD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optDVD.Location = New System.Drawing.Point(112, 16)
        Me.optDVD.Name = "optDVD"
        Me.optDVD.Size = New System.Drawing.Size(48, 24)
        Me.optDVD.TabIndex = 3
        Me.optDVD.Text = "DVD"
        '
        'btnOpenChapterlist
        '
        Me.btnOpenChapterlist.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOpenChapterlist.GenerateDisabledImage = True
        Me.btnOpenChapterlist.Image = CType(resources.GetObject("btnOpenChapterlist.Image"), System.Drawing.Image)
        Me.btnOpenChapterlist.Location = New System.Drawing.Point(204, 166)
        Me.btnOpenChapterlist.Name = "btnOpenChapterlist"
        Me.btnOpenChapterlist.Size = New System.Drawing.Size(24, 24)
        Me.btnOpenChapterlist.TabIndex = 48
        Me.btnOpenChapterlist.Tag = "OpenChapterList"
        Me.btnOpenChapterlist.ThemedImage = Nothing
        Me.QuickInfo.SetToolTip(Me.btnOpenChapterlist, "Kapitelliste bearbeiten/erstellen")
        '
        'cbxCreateDVDMenu
        '
        Me.cbxCreateDVDMenu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxCreateDVDMenu.Location = New System.Drawing.Point(8, 240)
        Me.cbxCreateDVDMenu.Name = "cbxCreateDVDMenu"
        Me.cbxCreateDVDMenu.Size = New System.Drawing.Size(200, 24)
        Me.cbxCreateDVDMenu.TabIndex = 48
        Me.cbxCreateDVDMenu.Text = "DVD Titelmenü erstellen"
        '
        'btnDelProject
        '
        Me.btnDelProject.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelProject.Image = CType(resources.GetObject("btnDelProject.Image"), System.Drawing.Image)
        Me.btnDelProject.Location = New System.Drawing.Point(767, 24)
        Me.btnDelProject.Name = "btnDelProject"
        Me.btnDelProject.Size = New System.Drawing.Size(24, 24)
        Me.btnDelProject.TabIndex = 46
        Me.btnDelProject.Tag = "DelProject"
        Me.btnDelProject.ThemedImage = Nothing
        Me.QuickInfo.SetToolTip(Me.btnDelProject, "Markiertes Projekt löschen")
        '
        'btnNewProject
        '
        Me.btnNewProject.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNewProject.Image = CType(resources.GetObject("btnNewProject.Image"), System.Drawing.Image)
        Me.btnNewProject.Location = New System.Drawing.Point(767, 0)
        Me.btnNewProject.Name = "btnNewProject"
        Me.btnNewProject.Size = New System.Drawing.Size(24, 24)
        Me.btnNewProject.TabIndex = 45
        Me.btnNewProject.Tag = "NewProject"
        Me.btnNewProject.ThemedImage = Nothing
        Me.QuickInfo.SetToolTip(Me.btnNewProject, "Neues Projekt anlegen")
        '
        'HelpBar
        '
        Me.HelpBar.Location = New System.Drawing.Point(0, 425)
        Me.HelpBar.Name = "HelpBar"
        Me.HelpBar.Size = New System.Drawing.Size(794, 22)
        Me.HelpBar.TabIndex = 47
        '
        'BottomFrame
        '
        Me.BottomFrame.Controls.Add(Me.btnDelProject)
        Me.BottomFrame.Controls.Add(Me.btnNewProject)
        Me.BottomFrame.Controls.Add(Me.ProjectList)
        Me.BottomFrame.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BottomFrame.Location = New System.Drawing.Point(0, 320)
        Me.BottomFrame.Name = "BottomFrame"
        Me.BottomFrame.Size = New System.Drawing.Size(794, 105)
        Me.BottomFrame.TabIndex = 48
        '
        'ProjectList
        '
        Me.ProjectList.AllowDrop = True
        Me.ProjectList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left)), System.Windows.Forms.AnchorStyles)
        Me.ProjectList.AutoScroll = True
        Me.ProjectList.BackColor = System.Drawing.Color.White
        Me.ProjectList.Items = CType(resources.GetObject("ProjectList.Items"), System.Collections.ArrayList)
        Me.ProjectList.Location = New System.Drawing.Point(0, 0)
        Me.ProjectList.Name = "ProjectList"
        Me.ProjectList.SelectedItem = Nothing
        Me.ProjectList.Size = New System.Drawing.Size(764, 105)
        Me.ProjectList.TabIndex = 1
        '
        'mniAbout
        '
        Me.mniAbout.Index = 0
        Me.mniAbout.Text = "Info über Muxxi"
        '
        'ProjectDialog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(794, 447)
        Me.Controls.Add(Me.BottomFrame)
        Me.Controls.Add(Me.HelpBar)
        Me.Controls.Add(Me.CenterFrame)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximumSize = New System.Drawing.Size(800, 500)
        Me.Menu = Me.MainMenu
        Me.MinimumSize = New System.Drawing.Size(800, 450)
        Me.Name = "ProjectDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.grpStreams.ResumeLayout(False)
        Me.CenterFrame.ResumeLayout(False)
        Me.CenterFrame.PerformLayout()
        Me.grp.ResumeLayout(False)
        Me.grp.PerformLayout()
        Me.grpAutoCut.ResumeLayout(False)
        CType(Me.updAsplit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updVsplit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOutputType.ResumeLayout(False)
        Me.BottomFrame.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
