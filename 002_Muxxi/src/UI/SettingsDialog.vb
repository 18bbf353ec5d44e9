' Shows the program's settings as one panel per category and writes the edited values back to
' Settings only when the user confirms. The constructor builds every panel once, and the Load
' handler fills them all from Settings. Picking a tree node swaps the matching panel into
' pnlSettings. OK first checks the Output and Temp folder text, then copies every panel's values
' into Settings and calls Settings.Functions.Write. The DVD-menu panel can also export or import
' its layout through a LayoutFile, which changes only the panel and not Settings.
Imports Muxxi.Data.LanguageList
Imports Muxxi.OUTPUT

Namespace UI
Partial Public Class SettingsDialog
    ''' <summary>
    ''' Each panel is created exactly once here and kept in a field, so a panel keeps its edits when
    ''' the user switches away and back. Only the DVD-menu panel receives SelectedProject, and the
    ''' save-layout handler later reads its Text back from that panel.
    ''' </summary>
    Public Sub New(ByVal SelectedProject As Data.Project)

        ' Dieser Aufruf ist für den Win Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Output = New Settings.Panel_Output()
        Temp = New Settings.Panel_Temp()
        DVD = New Settings.Panel_DVD()
        DVDMenu = New Settings.Panel_DVDMenu(SelectedProject)
        Udrec = New Settings.Panel_Udrec()
        Automatical = New Settings.Panel_Automatical()
        LOG = New Settings.Panel_LOG()
        Files = New Settings.Panel_Files()

        ' Fill docking makes whichever panel is later added to pnlSettings take up the whole area.
        ' No explicit sizing happens when panels are swapped.
        Output.Dock = DockStyle.Fill
        Temp.Dock = DockStyle.Fill
        DVD.Dock = DockStyle.Fill
        DVDMenu.Dock = DockStyle.Fill
        Udrec.Dock = DockStyle.Fill
        Automatical.Dock = DockStyle.Fill
        LOG.Dock = DockStyle.Fill
        Files.Dock = DockStyle.Fill
    End Sub

    'Die Variablen zum Einstellungsfenster
    Private Output As Settings.Panel_Output
    ''' <summary>
    ''' These fields are the only references to the panels. The Load and OK handlers read and write
    ''' them directly, so a panel the user never opens still has its values loaded and is still
    ''' copied back on OK.
    ''' </summary>
    Private Temp As Settings.Panel_Temp
    Private DVD As Settings.Panel_DVD
    Private DVDMenu As Settings.Panel_DVDMenu
    Private Udrec As Settings.Panel_Udrec
    Private Automatical As Settings.Panel_Automatical
    Private LOG As Settings.Panel_LOG
    Private Files As Settings.Panel_Files


#Region "Prozeduren"

    ''' <summary>
    ''' Only top-level nodes are searched, and the first node whose Text matches exactly is
    ''' selected. If no node matches, nothing happens. Setting SelectedNode on a TreeView raises
    ''' AfterSelect when the selection changes, which is how callers bring the matching panel into
    ''' view.
    ''' </summary>
    Private Sub SelectNode(ByVal Text As String)
        'Markiert den angegebenen Eintrag im SelectionTree
        For Each myNode As TreeNode In SettingsTree.Nodes
            ' The comparison is case-sensitive and must match the German node labels that
            ' Settings_AfterSelect also switches on.
            If myNode.Text = Text Then
                SettingsTree.SelectedNode = myNode
                Exit For
            End If
        Next
    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' The layout buttons are hidden first so that they stay visible only while the DVD-menu panel
    ''' is shown. A node whose text matches no Case leaves the previous panel in place but hides the
    ''' buttons.
    ''' </summary>
    Private Sub Settings_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles SettingsTree.AfterSelect
        btnLoadLayout.Visible = False
        btnSaveLayout.Visible = False
        Select Case SettingsTree.SelectedNode.Text

            Case "Output"
                ' Controls.Clear only detaches the old panel without disposing it, so the same
                ' instance can be added again later with its state intact.
                pnlSettings.Controls.Clear()
                pnlSettings.Controls.Add(Output)

            Case "Temp"
                pnlSettings.Controls.Clear()
                pnlSettings.Controls.Add(Temp)

            Case "DVD"
                pnlSettings.Controls.Clear()
                pnlSettings.Controls.Add(DVD)

            ' This is the only category that uses btnLoadLayout and btnSaveLayout, because both
            ' handlers work solely on the DVDMenu panel.
            Case "DVD-Menü"
                pnlSettings.Controls.Clear()
                btnLoadLayout.Visible = True
                btnSaveLayout.Visible = True
                pnlSettings.Controls.Add(DVDMenu)

            Case "UDREC"
                pnlSettings.Controls.Clear()
                pnlSettings.Controls.Add(Udrec)

            Case "automatische Verarbeitung"
                pnlSettings.Controls.Clear()
                pnlSettings.Controls.Add(Automatical)

            Case "LOG"
                pnlSettings.Controls.Clear()
                pnlSettings.Controls.Add(LOG)

            Case "Dateien"
                pnlSettings.Controls.Clear()
                pnlSettings.Controls.Add(Files)

        End Select
    End Sub

    ''' <summary>
    ''' Every panel is filled from Settings before the dialog is shown. This matters because
    ''' btnOK_Click later writes back every panel's values, so any property skipped here would be
    ''' stored as the panel's default.
    ''' </summary>
    Private Sub SettingsDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Alle Werte in den Einstellungsfenstern werden aus den Settings geladen
        Output.Type = Settings.Output.Type
        Output.Folder = Settings.Output.Folder
        Output.AutoSubfolder = Settings.Output.AutoSubfolder
        Temp.Use = Settings.Temp.Use
        Temp.Folder = Settings.Temp.Folder
        Temp.DeleteES = Settings.Temp.DeleteES
        Temp.DeleteMPG = Settings.Temp.DeleteMPG
        Temp.DeleteDVD = Settings.Temp.DeleteDVD
        ' Standard and Original are used without a Settings prefix, and btnOK_Click writes them
        ' back the same unqualified way.
        DVD.StandardLanguage = Standard
        DVD.OriginalLanguage = Original
        DVD.FilmLength = Settings.DVD.FilmLength
        DVD.ChapterLength = Settings.DVD.ChapterLength
        DVD.KeepDVDStructure = Settings.DVD.KeepDVDStructure
        DVD.SaveEPGinOutput = Settings.DVD.SaveEPGinOutput
        DVD.UseDVDauthor_0_6_10 = Settings.DVD.UseDVDauthor_0_6_10
        DVDMenu.Background = Settings.DVDMenu.Background
        DVDMenu.BackgroundColor = Settings.DVDMenu.BackgroundColor
        DVDMenu.TitleColor = Settings.DVDMenu.TitleColor
        DVDMenu.ButtonColor = Settings.DVDMenu.ButtonColor
        DVDMenu.HighlightColor = Settings.DVDMenu.HighlightColor
        ' The panel property SelectedColor maps to Settings.DVDMenu.SelectColor; btnOK_Click uses
        ' the same pairing in reverse.
        DVDMenu.SelectedColor = Settings.DVDMenu.SelectColor
        DVDMenu.FontArt = Settings.DVDMenu.FontArt
        DVDMenu.FontSize = Settings.DVDMenu.FontSize
        DVDMenu.FontStyle = Settings.DVDMenu.FontStyle
        DVDMenu.FontArtMovie = Settings.DVDMenu.FontArtMovie
        DVDMenu.FontSizeMovie = Settings.DVDMenu.FontSizeMovie
        DVDMenu.FontStyleMovie = Settings.DVDMenu.FontStyleMovie
        DVDMenu.ShowDVDTitle = Settings.DVDMenu.ShowDVDTitle
        DVDMenu.CenterTitle = Settings.DVDMenu.CenterTitle
        DVDMenu.CenterMovie = Settings.DVDMenu.CenterMovie
        DVDMenu.xTitle = Settings.DVDMenu.xTitle
        DVDMenu.yTitle = Settings.DVDMenu.yTitle
        DVDMenu.xTitleR = Settings.DVDMenu.xTitleR
        DVDMenu.xMovieR = Settings.DVDMenu.xMovieR
        DVDMenu.xMovie = Settings.DVDMenu.xMovie
        DVDMenu.yMovie = Settings.DVDMenu.yMovie
        DVDMenu.MovieDistance = Settings.DVDMenu.MovieDistance
        DVDMenu.ButtonHeight = Settings.DVDMenu.ButtonHeight
        DVDMenu.AlignMovies = Settings.DVDMenu.AlignMovies
        DVDMenu.ShowButtonsOnPreview = Settings.DVDMenu.ShowButtonsOnPreview
        DVDMenu.PauseAfterTitle = Settings.DVDMenu.PauseAfterTitle
        Udrec.RewriteGTC = Settings.Udrec.RewriteGTC
        Udrec.GenerateIDD = Settings.Udrec.GenerateIDD
        Udrec.UseMinSyncCount = Settings.Udrec.UseMinSyncCount
        Udrec.MinSyncCount = Settings.Udrec.MinSyncCount
        Udrec.VSplit = Settings.Udrec.VSplit
        Udrec.ASplit = Settings.Udrec.ASplit
        Automatical.ProcessAudio = Settings.Automatical.ProcessAudio
        Automatical.ReplaceMP2 = Settings.Automatical.ReplaceMP2
        LOG.SaveAndCloseLog = Settings.LOG.SaveAndCloseLOG
        LOG.MinimizeLog = Settings.LOG.MinimizeLOG
        LOG.SaveLogIn = Settings.LOG.Folder
    End Sub

    ''' <summary>
    ''' Nothing has been copied into Settings yet, so closing here discards every edit made in the
    ''' panels.
    ''' </summary>
    Private Sub btnAbort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAbort.Click
        'Schließt den Dialog ohne Änderungen zu übernehmen
        Me.Close()
    End Sub

    ''' <summary>
    ''' Validation runs first and can leave the handler early. Settings are only touched once the
    ''' Output and Temp checks pass. In every message box, OK jumps to the offending panel and
    ''' focuses its text box, while Cancel closes the dialog without saving anything.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'Übernimmt die Einstellungen in die Settings
        Dim msg1 As String
        Dim msg2 As String
        Dim msg3 As String
        If Output.optFolder.Checked Then
            ' Mid from position 2 drops the first character, so the check requires ":\" in
            ' characters two and three. For example, "D:\Video" becomes ":\Video" and passes.
            ' "Video" becomes "ideo" and fails, and an empty string yields an empty string and
            ' also fails.
            If Not (Mid(Output.Folder, 2).StartsWith(":\")) Then
                msg1 = _
                "Bei dem angegebenen Verzeichnis handelt es sich nicht" & vbCrLf & _
                "um einen gültigen Pfad." & vbCrLf & vbCrLf & _
                "Bitte wählen Sie für Output einen gültigen Pfad aus!"
                Select Case MessageBox.Show(msg1, "Achtung!", _
                                            MessageBoxButtons.OKCancel, _
                                            MessageBoxIcon.Information)
                    Case Windows.Forms.DialogResult.OK
                        ' SelectNode changes the tree selection, which triggers AfterSelect and
                        ' brings the Output panel forward before its text box is focused.
                        SelectNode("Output")
                        Output.txtFolder.Select()
                        Exit Sub
                    Case Windows.Forms.DialogResult.Cancel
                        Me.Close()
                        Exit Sub
                End Select
            End If
        ElseIf Output.optSubFolder.Checked Then
            ' In subfolder mode the check is inverted: a drive path such as "D:\Out" is rejected
            ' because only a folder name is expected here.
            If (Mid(Output.Folder, 2).StartsWith(":\")) Then
                msg2 = _
                "Bei der angegebenen Zeichenfolge handelt es sich um einen kompletten Pfad." & vbCrLf & vbCrLf & _
                "Bitte geben Sie für Output lediglich den Namen des Unterordners an," & vbCrLf & _
                "der bei jeder Verarbeitung neu angelegt werden soll!"
                Select Case MessageBox.Show(msg2, "Achtung!", _
                                            MessageBoxButtons.OKCancel, _
                                            MessageBoxIcon.Information)
                    Case Windows.Forms.DialogResult.OK
                        SelectNode("Output")
                        Output.txtFolder.Select()
                        Exit Sub
                    Case Windows.Forms.DialogResult.Cancel
                        Me.Close()
                        Exit Sub
                End Select
            End If
        End If
        ' The Temp folder is checked only when Temp use is switched on. When it is off, any text,
        ' including an empty one, is accepted and saved.
        If Temp.Use Then
            If Not (Mid(Temp.Folder, 2).StartsWith(":\")) Then
                msg3 = _
                "Bei dem angegebenen Verzeichnis handelt es sich nicht" & vbCrLf & _
                "um einen gültigen Pfad." & vbCrLf & vbCrLf & _
                "Bitte wählen Sie für Temp einen gültigen Pfad aus!"
                Select Case MessageBox.Show(msg3, "Achtung!", _
                                            MessageBoxButtons.OKCancel, _
                                            MessageBoxIcon.Information)
                    Case Windows.Forms.DialogResult.OK
                        SelectNode("Temp")
                        Temp.txtFolder.Select()
                        Exit Sub
                    Case Windows.Forms.DialogResult.Cancel
                        Me.Close()
                        Exit Sub
                End Select
            End If
        End If
        ' Reaching this point means all checks passed or were not required. Every panel value is
        ' copied back, mirroring the Load handler.
        Settings.Output.Type = Output.Type
        Settings.Output.Folder = Output.Folder
        Settings.Output.AutoSubfolder = Output.AutoSubfolder
        Settings.Temp.Use = Temp.Use
        Settings.Temp.Folder = Temp.Folder
        Settings.Temp.DeleteES = Temp.DeleteES
        Settings.Temp.DeleteMPG = Temp.DeleteMPG
        Settings.Temp.DeleteDVD = Temp.DeleteDVD
        ' The languages go back to the same unqualified Standard and Original that
        ' SettingsDialog_Load read them from.
        Standard = DVD.StandardLanguage
        Original = DVD.OriginalLanguage
        Settings.DVD.FilmLength = DVD.FilmLength
        Settings.DVD.ChapterLength = DVD.ChapterLength
        Settings.DVD.KeepDVDStructure = DVD.KeepDVDStructure
        Settings.DVD.SaveEPGinOutput = DVD.SaveEPGinOutput
        Settings.DVD.UseDVDauthor_0_6_10 = DVD.UseDVDauthor_0_6_10
        Settings.DVDMenu.Background = DVDMenu.Background
        Settings.DVDMenu.BackgroundColor = DVDMenu.BackgroundColor
        Settings.DVDMenu.TitleColor = DVDMenu.TitleColor
        Settings.DVDMenu.ButtonColor = DVDMenu.ButtonColor
        Settings.DVDMenu.HighlightColor = DVDMenu.HighlightColor
        Settings.DVDMenu.SelectColor = DVDMenu.SelectedColor
        Settings.DVDMenu.FontArt = DVDMenu.FontArt
        Settings.DVDMenu.FontSize = DVDMenu.FontSize
        Settings.DVDMenu.FontStyle = DVDMenu.FontStyle
        Settings.DVDMenu.FontArtMovie = DVDMenu.FontArtMovie
        Settings.DVDMenu.FontSizeMovie = DVDMenu.FontSizeMovie
        Settings.DVDMenu.FontStyleMovie = DVDMenu.FontStyleMovie
        Settings.DVDMenu.CenterTitle = DVDMenu.CenterTitle
        Settings.DVDMenu.CenterMovie = DVDMenu.CenterMovie
        Settings.DVDMenu.ShowDVDTitle = DVDMenu.ShowDVDTitle
        Settings.DVDMenu.xTitle = DVDMenu.xTitle
        Settings.DVDMenu.yTitle = DVDMenu.yTitle
        Settings.DVDMenu.xMovie = DVDMenu.xMovie
        Settings.DVDMenu.yMovie = DVDMenu.yMovie
        Settings.DVDMenu.xTitleR = DVDMenu.xTitleR
        Settings.DVDMenu.xMovieR = DVDMenu.xMovieR
        Settings.DVDMenu.MovieDistance = DVDMenu.MovieDistance
        Settings.DVDMenu.ButtonHeight = DVDMenu.ButtonHeight
        Settings.DVDMenu.AlignMovies = DVDMenu.AlignMovies
        Settings.DVDMenu.ShowButtonsOnPreview = DVDMenu.ShowButtonsOnPreview
        Settings.DVDMenu.PauseAfterTitle = DVDMenu.PauseAfterTitle
        Settings.Udrec.RewriteGTC = Udrec.RewriteGTC
        Settings.Udrec.GenerateIDD = Udrec.GenerateIDD
        Settings.Udrec.UseMinSyncCount = Udrec.UseMinSyncCount
        Settings.Udrec.MinSyncCount = Udrec.MinSyncCount
        Settings.Udrec.VSplit = Udrec.VSplit
        Settings.Udrec.ASplit = Udrec.ASplit
        Settings.Automatical.ProcessAudio = Automatical.ProcessAudio
        Settings.Automatical.ReplaceMP2 = Automatical.ReplaceMP2
        Settings.LOG.SaveAndCloseLOG = LOG.SaveAndCloseLog
        Settings.LOG.MinimizeLOG = LOG.MinimizeLog
        Settings.LOG.Folder = LOG.SaveLogIn
        ' Write runs only after all in-memory Settings have been updated, so the persisted state
        ' includes every field copied above.
        Settings.Functions.Write()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Nothing is written unless the save dialog returns OK. All keys go into the single section
    ''' "DVD-Menü-Layout", which btnLoadLayout_Click reads back. The layout comes from the panel's
    ''' current, possibly unconfirmed values rather than from Settings.
    ''' </summary>
    Private Sub btnSaveLayout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveLayout.Click
        Dim f As New LayoutFile
        If f.SaveWithDialog(DVDMenu.SelectedProject.Text) = Windows.Forms.DialogResult.OK Then
            Dim sec As String = "DVD-Menü-Layout"
            f.Write(sec, "Background Image", DVDMenu.Background)
            ' Colors are stored as their signed 32-bit ARGB value. For example, opaque black
            ' (0xFF000000) is written as -16777216, and the load handler rebuilds it with
            ' Color.FromArgb.
            f.Write(sec, "Background Color", DVDMenu.BackgroundColor.ToArgb)
            f.Write(sec, "Title Color", DVDMenu.TitleColor.ToArgb)
            f.Write(sec, "Button Color", DVDMenu.ButtonColor.ToArgb)
            f.Write(sec, "Highlight Color", DVDMenu.HighlightColor.ToArgb)
            f.Write(sec, "Selected Color", DVDMenu.SelectedColor.ToArgb)
            f.Write(sec, "Font", DVDMenu.FontArt)
            f.Write(sec, "FontSize", DVDMenu.FontSize)
            ' Font styles and the centering values are written as integers, so the load handler
            ' converts them back with CInt.
            f.Write(sec, "FontStyle", CInt(DVDMenu.FontStyle))
            f.Write(sec, "FontMovie", DVDMenu.FontArtMovie)
            f.Write(sec, "FontSizeMovie", DVDMenu.FontSizeMovie)
            f.Write(sec, "FontStyleMovie", CInt(DVDMenu.FontStyleMovie))
            f.Write(sec, "CenterTitle", CInt(DVDMenu.CenterTitle))
            f.Write(sec, "CenterMovie", CInt(DVDMenu.CenterMovie))
            f.Write(sec, "xTitle", DVDMenu.xTitle)
            f.Write(sec, "yTitle", DVDMenu.yTitle)
            f.Write(sec, "xTitleR", DVDMenu.xTitleR)
            f.Write(sec, "xMovieR", DVDMenu.xMovieR)
            f.Write(sec, "xMovie", DVDMenu.xMovie)
            f.Write(sec, "yMovie", DVDMenu.yMovie)
            f.Write(sec, "MovieDistance", DVDMenu.MovieDistance)
            f.Write(sec, "AlignMovies", DVDMenu.AlignMovies)
            f.Write(sec, "ButtonHeight", DVDMenu.ButtonHeight)
            f.Write(sec, "Show DVD-Title", DVDMenu.ShowDVDTitle)
            f.Write(sec, "Pause after Title", DVDMenu.PauseAfterTitle)
            f.Write(sec, "ShowButtonsOnPreview", DVDMenu.ShowButtonsOnPreview)
        End If
    End Sub

    ''' <summary>
    ''' The loaded values go only into the DVD-menu panel. They reach Settings only if the user then
    ''' confirms with OK, and Abort discards them. Each Read passes a third argument of a type
    ''' suited to the key, such as a color's ARGB value or a number, and the result is converted to
    ''' the panel property's type.
    ''' </summary>
    Private Sub btnLoadLayout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoadLayout.Click
        Dim f As New LayoutFile
        If f.OpenWithDialog = Windows.Forms.DialogResult.OK Then
            Dim sec As String = "DVD-Menü-Layout"
            DVDMenu.Background = f.Read(sec, "Background Image", String.Empty)
            ' The stored ARGB integer is converted with CInt and turned back into a Color,
            ' reversing the ToArgb written in btnSaveLayout_Click. A stored value outside the
            ' Integer range would make CInt throw.
            DVDMenu.BackgroundColor = Color.FromArgb(CInt(f.Read(sec, "Background Color", Color.Black.ToArgb)))
            DVDMenu.TitleColor = Color.FromArgb(CInt(f.Read(sec, "Title Color", Color.White.ToArgb)))
            DVDMenu.ButtonColor = Color.FromArgb(CInt(f.Read(sec, "Button Color", Color.White.ToArgb)))
            DVDMenu.HighlightColor = Color.FromArgb(CInt(f.Read(sec, "Highlight Color", Color.Red.ToArgb)))
            DVDMenu.SelectedColor = Color.FromArgb(CInt(f.Read(sec, "Selected Color", Color.Yellow.ToArgb)))
            DVDMenu.FontArt = f.Read(sec, "Font", "Arial")
            ' This passes "40" as a string while other numeric keys pass numbers. CSng converts
            ' either form, but a non-numeric stored value throws an InvalidCastException and
            ' aborts the rest of the load.
            DVDMenu.FontSize = CSng(f.Read(sec, "FontSize", "40"))
            DVDMenu.FontStyle = CInt(f.Read(sec, "FontStyle", 0))
            DVDMenu.FontArtMovie = f.Read(sec, "FontMovie", "Arial")
            DVDMenu.FontSizeMovie = CSng(f.Read(sec, "FontSizeMovie", 25))
            DVDMenu.FontStyleMovie = CInt(f.Read(sec, "FontStyleMovie", 0))
            DVDMenu.CenterTitle = CInt(f.Read(sec, "CenterTitle", 1))
            DVDMenu.CenterMovie = CInt(f.Read(sec, "CenterMovie", 1))
            ' The position and size keys are narrowed with CShort, so a stored value outside
            ' -32768 to 32767 throws and leaves the remaining properties unchanged.
            DVDMenu.xTitle = CShort(f.Read(sec, "xTitle", 1))
            DVDMenu.yTitle = CShort(f.Read(sec, "yTitle", 60))
            DVDMenu.xTitleR = CShort(f.Read(sec, "xTitleR", 720))
            DVDMenu.xMovieR = CShort(f.Read(sec, "xMovieR", 720))
            DVDMenu.xMovie = CShort(f.Read(sec, "xMovie", 1))
            DVDMenu.yMovie = CShort(f.Read(sec, "yMovie", 1))
            DVDMenu.MovieDistance = CShort(f.Read(sec, "MovieDistance", 30))
            ' CBool accepts both the Boolean passed in here and text such as "True" or "False".
            ' Any other text throws and stops the remaining reads.
            DVDMenu.AlignMovies = CBool(f.Read(sec, "AlignMovies", True))
            DVDMenu.ButtonHeight = CShort(f.Read(sec, "ButtonHeight", 3))
            DVDMenu.ShowDVDTitle = CBool(f.Read(sec, "Show DVD-Title", True))
            DVDMenu.ShowButtonsOnPreview = CBool(f.Read(sec, "ShowButtonsOnPreview", True))
            ' PauseAfterTitle is read with CShort as a number, matching the numeric panel property
            ' that btnSaveLayout_Click wrote under "Pause after Title".
            DVDMenu.PauseAfterTitle = CShort(f.Read(sec, "Pause after Title", 5))
        End If
    End Sub

#End Region

End Class
End Namespace
