' Keeps the program's settings in an INI file by mapping each key of the sections General, Output,
' Temp, DVD, DVD-Menu, UDREC, Automatic, LOG and Tipps to a shared field of a settings group. Read
' loads every value with a fallback default, then calls Write, and then loads images. Because of
' that Write call, the file afterwards holds every key, including ones that were missing and took
' their defaults. Write stores the current field values under the same sections, so it can also be
' called on its own after the settings change.
Namespace Settings
Public Class Functions
    Shared Sub Read()
        Dim Section As String
        '   General:
        Section = "General"
        ' In each INI.Read call the last argument is the default for that key, and Write later
        ' stores the field back under the same section.
        Output.Type = INI.Read(Section, "Output Type", 2)
        '   Output:
        Section = "Output"
        Output.Folder = INI.Read(Section, "Output Folder", "DVD")
        Output.AutoSubfolder = INI.Read(Section, "Auto Subfolder", False)
        '   Temp:
        Section = "Temp"
        Temp.Use = INI.Read(Section, "Use Temp Folder", False)
        Temp.Folder = INI.Read(Section, "Temp Folder", "")
        Temp.DeleteES = INI.Read(Section, "Delete ES-Files", True)
        Temp.DeleteMPG = INI.Read(Section, "Delete MPG-File", True)
        Temp.DeleteDVD = INI.Read(Section, "Delete DVD-Structure", True)
        '   DVD:
        Section = "DVD"
        DVD.FilmLength = INI.Read(Section, "Film length", 210)
        DVD.ChapterLength = INI.Read(Section, "Chapter length", 5)
        DVD.KeepDVDStructure = INI.Read(Section, "Keep DVD Structure", False)
        DVD.SaveEPGinOutput = INI.Read(Section, "Save EPG in Output", False)
        DVD.UseDVDauthor_0_6_10 = INI.Read(Section, "Use DVDauthor 0.6.10", False)
        '   DVD-Menu:
        Section = "DVD-Menu"
        DVDMenu.Background = INI.Read(Section, "Background Image", "")
        ' Colours are kept as signed ARGB integers. For example, the default Color.Black.ToArgb is
        ' -16777216 (alpha 255, RGB 0), and FromArgb turns the stored number back into a Color,
        ' which is why Write stores ToArgb.
        DVDMenu.BackgroundColor = System.Drawing.Color.FromArgb(INI.Read(Section, "Background Color", System.Drawing.Color.Black.ToArgb))
        DVDMenu.TitleColor = System.Drawing.Color.FromArgb(INI.Read(Section, "Title Color", System.Drawing.Color.White.ToArgb))
        DVDMenu.ButtonColor = System.Drawing.Color.FromArgb(INI.Read(Section, "Button Color", System.Drawing.Color.White.ToArgb))
        DVDMenu.HighlightColor = System.Drawing.Color.FromArgb(INI.Read(Section, "Highlight Color", System.Drawing.Color.Red.ToArgb))
        DVDMenu.SelectColor = System.Drawing.Color.FromArgb(INI.Read(Section, "Selected Color", System.Drawing.Color.Yellow.ToArgb))
        DVDMenu.FontArt = INI.Read(Section, "Font", "Arial")
        DVDMenu.FontSize = INI.Read(Section, "FontSize", "40")
        DVDMenu.FontStyle = INI.Read(Section, "FontStyle", 0)
        DVDMenu.FontArtMovie = INI.Read(Section, "FontMovie", "Arial")
        DVDMenu.FontSizeMovie = INI.Read(Section, "FontSizeMovie", 25)
        DVDMenu.FontStyleMovie = INI.Read(Section, "FontStyleMovie", 0)
        ' From here to the end of Read, a run-time error skips just the failing statement and
        ' execution continues with the next line. A stored value that cannot be converted to the
        ' field's type is one such error, and it leaves that field unchanged.
        On Error Resume Next
        DVDMenu.CenterTitle = INI.Read(Section, "CenterTitle", 1)
        DVDMenu.CenterMovie = INI.Read(Section, "CenterMovie", 1)
        DVDMenu.xTitle = INI.Read(Section, "xTitle", 1)
        DVDMenu.yTitle = INI.Read(Section, "yTitle", 60)
        DVDMenu.xTitleR = INI.Read(Section, "xTitleR", 720)
        DVDMenu.xMovieR = INI.Read(Section, "xMovieR", 720)
        DVDMenu.xMovie = INI.Read(Section, "xMovie", 1)
        DVDMenu.yMovie = INI.Read(Section, "yMovie", 1)
        DVDMenu.MovieDistance = INI.Read(Section, "MovieDistance", 30)
        DVDMenu.AlignMovies = INI.Read(Section, "AlignMovies", True)
        DVDMenu.ButtonHeight = INI.Read(Section, "ButtonHeight", 3)
        DVDMenu.ButtonLayout = INI.Read(Section, "ButtonLayout", "Button")
        DVDMenu.ShowDVDTitle = INI.Read(Section, "Show DVD-Title", True)
        DVDMenu.ShowButtonsOnPreview = INI.Read(Section, "ShowButtonsOnPreview", True)
        DVDMenu.PauseAfterTitle = INI.Read(Section, "Pause after Title", 5)
        '   UDREC:
        Section = "UDREC"
        Udrec.RewriteGTC = INI.Read(Section, "Rewrite GTC", True)
        Udrec.GenerateIDD = INI.Read(Section, "Generate IDD", False)
        Udrec.UseMinSyncCount = INI.Read(Section, "Use Min Sync Count", False)
        Udrec.MinSyncCount = INI.Read(Section, "Min Sync Count", 20)
        ' The split values default to the text "-1" rather than a number, and Write stores them as
        ' held, without CStr.
        Udrec.VSplit = INI.Read(Section, "Video-Split", "-1")
        Udrec.ASplit = INI.Read(Section, "Audio-Split", "-1")
        '   Automatic:
        Section = "Automatic"
        Automatical.ProcessAudio = INI.Read(Section, "Process Audio", 7)
        Automatical.ReplaceMP2 = INI.Read(Section, "Replace MP2", False)
        'LOG:
        Section = "LOG"
        LOG.SaveAndCloseLOG = INI.Read(Section, "Save and Close Log", False)
        LOG.MinimizeLOG = INI.Read(Section, "Minimize Log at start", False)
        LOG.Folder = INI.Read(Section, "Save Log in", 0)
        'Tipps:
        Section = "Tipps"
        Tipps.SHIFT_OnlyVideo = INI.Read(Section, "SHIFT for OnlyVideo", False)
        ' Writing straight after reading puts every key into the file, so defaults used for
        ' missing keys become stored values. The error handler set above is still active, so an
        ' error raised inside Write or Images.Load ends that call and Read carries on with the
        ' next statement.
        Write()
        ' Images are loaded only after every settings field read above, including the DVD menu
        ' values, has been filled.
        Images.Load()
    End Sub

    ''' <summary>
    ''' Write mirrors Read section by section. A key string here must match the one Read looks up,
    ''' or the saved value is not found on the next start and its default is used instead.
    ''' </summary>
    Shared Sub Write()
        Dim Section As String
        '   General:
        Section = "General"
        ' Numeric fields are turned into text with CStr before writing, so an Output Type of 2 is
        ' stored as "2".
        INI.Write(Section, "Output Type", CStr(Output.Type))
        '   Output:
        Section = "Output"
        INI.Write(Section, "Output Folder", Output.Folder)
        INI.Write(Section, "Auto Subfolder", Output.AutoSubfolder)
        '   Temp:
        Section = "Temp"
        INI.Write(Section, "Use Temp Folder", Temp.Use)
        INI.Write(Section, "Temp Folder", Temp.Folder)
        INI.Write(Section, "Delete ES-Files", Temp.DeleteES)
        INI.Write(Section, "Delete MPG-File", Temp.DeleteMPG)
        INI.Write(Section, "Delete DVD-Structure", Temp.DeleteDVD)
        '   DVD:
        Section = "DVD"
        INI.Write(Section, "Film Length", CStr(DVD.FilmLength))
        INI.Write(Section, "Chapter Length", CStr(DVD.ChapterLength))
        INI.Write(Section, "Keep DVD Structure", DVD.KeepDVDStructure)
        INI.Write(Section, "Save EPG in Output", DVD.SaveEPGinOutput)
        INI.Write(Section, "Use DVDauthor 0.6.10", DVD.UseDVDauthor_0_6_10)
        '   DVD-Menu:
        Section = "DVD-Menu"
        INI.Write(Section, "Background Image", DVDMenu.Background)
        ' ToArgb stores the colour as one integer, and Read passes that number to Color.FromArgb
        ' to rebuild the colour. For example, Color.Red is stored as -65536 (alpha FF, red FF).
        INI.Write(Section, "Background Color", DVDMenu.BackgroundColor.ToArgb)
        INI.Write(Section, "Title Color", DVDMenu.TitleColor.ToArgb)
        INI.Write(Section, "Button Color", DVDMenu.ButtonColor.ToArgb)
        INI.Write(Section, "Highlight Color", DVDMenu.HighlightColor.ToArgb)
        INI.Write(Section, "Selected Color", DVDMenu.SelectColor.ToArgb)
        INI.Write(Section, "Font", DVDMenu.FontArt)
        INI.Write(Section, "FontSize", DVDMenu.FontSize)
        INI.Write(Section, "FontStyle", DVDMenu.FontStyle)
        INI.Write(Section, "FontMovie", DVDMenu.FontArtMovie)
        INI.Write(Section, "FontSizeMovie", DVDMenu.FontSizeMovie)
        INI.Write(Section, "FontStyleMovie", DVDMenu.FontStyleMovie)
        INI.Write(Section, "CenterTitle", CStr(DVDMenu.CenterTitle))
        INI.Write(Section, "CenterMovie", CStr(DVDMenu.CenterMovie))
        INI.Write(Section, "xTitle", CStr(DVDMenu.xTitle))
        INI.Write(Section, "yTitle", CStr(DVDMenu.yTitle))
        INI.Write(Section, "xTitleR", CStr(DVDMenu.xTitleR))
        INI.Write(Section, "xMovieR", CStr(DVDMenu.xMovieR))
        INI.Write(Section, "xMovie", CStr(DVDMenu.xMovie))
        INI.Write(Section, "yMovie", CStr(DVDMenu.yMovie))
        INI.Write(Section, "MovieDistance", CStr(DVDMenu.MovieDistance))
        INI.Write(Section, "AlignMovies", CStr(DVDMenu.AlignMovies))
        INI.Write(Section, "ButtonHeight", DVDMenu.ButtonHeight)
        INI.Write(Section, "ButtonLayout", DVDMenu.ButtonLayout)
        INI.Write(Section, "Show DVD-Title", DVDMenu.ShowDVDTitle)
        INI.Write(Section, "Pause after Title", CStr(DVDMenu.PauseAfterTitle))
        INI.Write(Section, "ShowButtonsOnPreview", CStr(DVDMenu.ShowButtonsOnPreview))
        '   UDREC:
        Section = "UDREC"
        INI.Write(Section, "Rewrite GTC", Udrec.RewriteGTC)
        INI.Write(Section, "Generate IDD", Udrec.GenerateIDD)
        INI.Write(Section, "Use Min Sync Count", Udrec.UseMinSyncCount)
        INI.Write(Section, "Min Sync Count", CStr(Udrec.MinSyncCount))
        INI.Write(Section, "Video-Split", Udrec.VSplit)
        INI.Write(Section, "Audio-Split", Udrec.ASplit)
        '   Automatic:
        Section = "Automatic"
        INI.Write(Section, "Process Audio", CStr(Automatical.ProcessAudio))
        INI.Write(Section, "Replace MP2", Automatical.ReplaceMP2)
        '   LOG:
        Section = "LOG"
        INI.Write(Section, "Save and Close Log", LOG.SaveAndCloseLOG)
        INI.Write(Section, "Minimize Log at start", CStr(LOG.MinimizeLOG))
        INI.Write(Section, "Save Log in", CStr(LOG.Folder))
        '   Tipps:
        Section = "Tipps"
        ' This is the last key written. Any new setting needs a matching line both here and in
        ' Read, under the same section and key, to survive a restart.
        INI.Write(Section, "SHIFT for OnlyVideo", CStr(Tipps.SHIFT_OnlyVideo))
    End Sub
End Class

End Namespace
