' Holds one muxing job (its movies, menus and output settings) and drives it from the input
' streams to elementary streams, an MPG file, a single VOB file or a complete DVD structure. Muxx
' is the entry point. It opens the two log files, then calls StartUdrec for each PES movie,
' StartMPLEX, StartDVDMenuCreation if a menu is wanted, StartDVDauthor and MergeVOBFiles, in that
' order, and stops after the step that matches the project type. Each step reports through
' Muxxi.OUTPUT.LOG, and LogDialog.Status is tested after every step so that Abort or Error ends
' the run. The steps are linked by file names built from Movie.Text in Temp and OutputPath, and
' FileSystemWatcher handlers turn growing output files into progress values.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports MultiMediaFile

Namespace Data
    ''' <summary>
    ''' Type and KeepDVDStructure are copied from Settings once, at construction, while folders, log
    ''' placement, temp use and menu layout are read from Settings again during Muxx, so later
    ''' settings changes reach only those.
    ''' </summary>
    Public Class Project 'Überall in diesem Projekt werden die Begriffe, downsampling, Transcode, Aufbereitung für dasselbe verwendet!
        Inherits ProjectViewItem

#Region "PRIVATE MEMBERS"
        ''' <summary>
        ''' Created in Initialize and given this project; exposed read-only, so callers add to the
        ''' collection rather than replace it.
        ''' </summary>
        Private m_movies As MovieCollection
        ''' <summary>
        ''' Filled only through the CreateDVDMenu setter: a Menu is added each time True is
        ''' assigned, and the collection is cleared on False.
        ''' </summary>
        Private m_menus As MenuCollection
#End Region

#Region "PROJECT-PROPERTIES"
        Public ReadOnly Property Movies() As MovieCollection
            Get
                Return m_movies
            End Get
        End Property

        Public ReadOnly Property Menus() As MenuCollection
            Get
                Return m_menus
            End Get
        End Property
#End Region

#Region "CONSTRUCTOR"
        ''' <summary>
        ''' CreateDVDMenu is not set here and starts as False, so Menus starts empty until the
        ''' setter is used.
        ''' </summary>
        Sub New()
            m_type = Settings.Output.Type
            m_keepdvdstructure = Settings.DVD.KeepDVDStructure
            'Init objects
            Initialize()
        End Sub

        Private Sub Initialize()
            m_movies = New MovieCollection(Me)
            m_menus = New MenuCollection(Me)
            ' The default name is "Projekt " followed by the current date and time in
            ' year-month-day hour:minute:second form; it goes through the Text setter, so
            ' TextChanged is raised as well.
            Text = String.Format("Projekt {0:yyyy-MM-dd HH:mm:ss}", Now)
        End Sub

#End Region

#Region "INTERFACES"
        ''' <summary>
        ''' Raised without arguments by the Text, Type and OutputPath setters and by AddMovie, but
        ''' not by KeepDVDStructure or CreateDVDMenu, so listeners re-read whatever they display.
        ''' </summary>
        Public Delegate Sub TextChangedEventHandler()
        Public Event TextChanged As TextChangedEventHandler
#End Region

#Region "PRIVATE MEMBERS"
        ''' <summary>
        ''' Serves as the project name, as the base name of both log files after GetLegalFilename,
        ''' and as the title text drawn into the DVD menu.
        ''' </summary>
        Private m_text As String
        Private m_type As ProjectType
        ''' <summary>
        ''' Set by SetOutput; Muxx creates this folder, and when Settings.Temp.Use is off Temp
        ''' returns it too.
        ''' </summary>
        Private m_outputpath As String
        Private m_keepdvdstructure As Boolean
        Private m_createdvdmenu As Boolean
#End Region

#Region "PROJEKT PROPERTIES"

        Public Property Text() As String
            Get
                Return m_text
            End Get
            Set(ByVal Value As String)
                m_text = Value
                RaiseEvent TextChanged()
            End Set
        End Property

        Public Property Type() As ProjectType
            Get
                Return m_type
            End Get
            Set(ByVal Value As ProjectType)
                m_type = Value
                RaiseEvent TextChanged()
            End Set
        End Property

        Public Property OutputPath() As String
            Get
                Return m_outputpath
            End Get
            Set(ByVal Value As String)
                m_outputpath = Value
                RaiseEvent TextChanged()
            End Set
        End Property

        Public Property KeepDVDStructure() As Boolean
            Get
                Return m_keepdvdstructure
            End Get
            Set(ByVal Value As Boolean)
                m_keepdvdstructure = Value
            End Set
        End Property

        Public Property CreateDVDMenu() As Boolean
            Get
                Return m_createdvdmenu
            End Get
            Set(ByVal Value As Boolean)
                m_createdvdmenu = Value
                ' StartDVDMenuCreation assigns False when the titles do not fit on the menu, which
                ' clears Menus again through this branch.
                Select Case Value
                    Case True
                        Menus.Add(New Menu("Menu1", "Menu1"))
                    Case False
                        Menus.Clear()
                End Select
            End Set
        End Property
#End Region

#Region "METHODS"
        ''' <summary>
        ''' Reads the first movie, so Movies needs at least one entry; Muxx uses it as log folder
        ''' and as audio search folder for VDR and MPG-like inputs.
        ''' </summary>
        Public ReadOnly Property Input() As String
            Get
                Dim Movie As Movie = m_movies(0)
                Return Movie.InputFolder
            End Get
        End Property

        ''' <summary>
        ''' With Settings.Temp.Use off, every intermediate file (ES, MPG, menu images,
        ''' dvdauthor.xml, VIDEO_TS for VOB projects) goes straight into OutputPath.
        ''' </summary>
        Public ReadOnly Property Temp() As String
            Get
                If Settings.Temp.Use Then Return Settings.Temp.Folder Else Return OutputPath
            End Get
        End Property

        ''' <summary>
        ''' A path whose second and third characters are ":\" counts as absolute, e.g. "D:\Video";
        ''' with AutoSubfolder it becomes "D:\Video\" plus today's date as yyyy-MM-dd, a hyphen and
        ''' the movie's Text.
        ''' </summary>
        Sub SetOutput(ByVal Movie As Movie)
            Dim sFolder As String
            If Mid(Settings.Output.Folder, 2, 2) = ":\" Then
                If Settings.Output.AutoSubfolder Then
                    sFolder = Settings.Output.Folder & "\" & Format(Now, "yyyy-MM-dd") & "-" & Movie.Text
                Else
                    sFolder = Settings.Output.Folder
                End If
            Else 'Kein absoluter Pfad!
                ' The relative case writes the cleaned name back into Settings.Output.Folder, so
                ' later calls see the cleaned value; the folder is then placed under this movie's
                ' input folder.
                Settings.Output.Folder = Functions.GetLegalFilename(Settings.Output.Folder)
                sFolder = Movie.InputFolder & "\" & Settings.Output.Folder
            End If

            OutputPath = sFolder
        End Sub

        ''' <summary>
        ''' Same as Movies.Add, but also raises TextChanged so listeners refresh.
        ''' </summary>
        Public Sub AddMovie(ByVal Movie As Movie)
            Movies.Add(Movie)
            RaiseEvent TextChanged()
        End Sub

        ''' <summary>
        ''' Works through fixed phases: per-movie conversion, file check, mplex, DVD folder cleanup,
        ''' menu, dvdauthor, VOB merge. Type decides where it stops: ES after conversion, MPG after
        ''' mplex, DVD after dvdauthor, VOB after merging. After each phase LogDialog.Status is
        ''' tested, and Abort or Error leaves the method at once.
        ''' </summary>
        Public Sub Muxx()
            ' Base for the completion times written to the process log after mplex and after
            ' merging.
            StartTime = Now
            ' Both folders have to exist before the log files below are opened in them and before
            ' any tool writes its output.
            System.IO.Directory.CreateDirectory(OutputPath)
            System.IO.Directory.CreateDirectory(Temp)

            Dim Temps As String

#Region "Initialisiere LOGFILE"
            ' GetLegalFilename turns the project Text into a usable base name for both log files.
            Dim sFilename As String = Functions.GetLegalFilename(Text)
            ' Input writes the logs to the first movie's input folder, Output to the output
            ' folder, Temp to the temp folder.
            Select Case Settings.LOG.Folder
                Case Settings.LOG.SaveIn.Input
                    Muxxi.OUTPUT.ProjectProcessing.LOGFile = String.Format("{0}\{1}_Process.txt", Input, sFilename)
                    Muxxi.OUTPUT.LOG.LOGFile = String.Format("{0}\{1}_Muxxi.txt", Input, sFilename)
                Case Settings.LOG.SaveIn.Output
                    Muxxi.OUTPUT.ProjectProcessing.LOGFile = String.Format("{0}\{1}_Process.txt", OutputPath, sFilename)
                    Muxxi.OUTPUT.LOG.LOGFile = String.Format("{0}\{1}_Muxxi.txt", OutputPath, sFilename)
                Case Settings.LOG.SaveIn.Temp
                    Muxxi.OUTPUT.ProjectProcessing.LOGFile = String.Format("{0}\{1}_Process.txt", Temp, sFilename)
                    Muxxi.OUTPUT.LOG.LOGFile = String.Format("{0}\{1}_Muxxi.txt", Temp, sFilename)
            End Select
            ' Append is False, so logs of an earlier run with the same name are overwritten; both
            ' writers are kept in the shared OUTPUT members and used by the later steps.
            Muxxi.OUTPUT.ProjectProcessing.Out = New StreamWriter(Muxxi.OUTPUT.ProjectProcessing.LOGFile, False, Encoding.Default)
            Muxxi.OUTPUT.LOG.Out = New StreamWriter(Muxxi.OUTPUT.LOG.LOGFile, False, Encoding.Default)

            Muxxi.OUTPUT.LOG.WriteLine(String.Format("Version: {0}", Settings.Programm.Name), Images.Icon.Info)
            Muxxi.OUTPUT.LOG.WriteLine(String.Format("Verarbeite Projekt: {0}", Text), Images.Icon.MPG)

            Select Case Type
                Case ProjectType.ES
                    Muxxi.OUTPUT.LOG.WriteLine("Konvertiere PES zu ES Streams", Images.Icon.MPG)
                Case ProjectType.MPG
                    Muxxi.OUTPUT.LOG.WriteLine("Erstelle MPG-Datei", Images.Icon.MPG)
                Case ProjectType.VOB
                    Muxxi.OUTPUT.LOG.WriteLine("Erstelle einzelne VOB-Datei", Images.Icon.VOB)
                Case ProjectType.DVD
                    Muxxi.OUTPUT.LOG.WriteLine(String.Format("Erstelle komplette DVD-Struktur aus {0:d} Titel", Movies.Count), Images.Icon.DVD)
            End Select

            Muxxi.OUTPUT.LOG.EmptyLine()
            Muxxi.OUTPUT.LOG.WriteLine(String.Format("Ausgabe Pfad: {0}", OutputPath), Images.Icon.Folder)
#End Region

#Region "Project-Abarbeitung"

            If Not Settings.Temp.Use Then Muxxi.OUTPUT.LOG.WriteLine("TEMP Verzeichnis ausgeschaltet!", Images.Icon.Error) Else Muxxi.OUTPUT.LOG.WriteLine(String.Format("TEMP Pfad: {0}", Temp), Images.Icon.Output)
            Muxxi.OUTPUT.LOG.EmptyLine()

            ' First pass per movie: look for the optional OUTPUT.Log.txt, copy EPG.txt for DVD
            ' projects, then convert PES input or collect audio according to InputType.
            For Each Movie As Movie In Movies

                Muxxi.OUTPUT.LOG.WriteLine(String.Format("Titel {0:d} '{1}'", Movies.IndexOf(Movie) + 1, Movie.Text), Images.Icon.Info)
                ' JackLog ends up either as the path of an existing file or as an empty string.
                Movie.JackLog = Movie.InputFolder & "\OUTPUT.Log.txt" 'Input.Copy Jacklogfile 
                If Not System.IO.File.Exists(Movie.JackLog) Then Movie.JackLog = String.Empty

                'save epg.txt if exists
                If Type = ProjectType.DVD AndAlso Settings.DVD.SaveEPGinOutput Then
                    Dim EPGFilename As String = Movie.InputFolder & "\EPG.txt"
                    If IO.File.Exists(EPGFilename) Then
                        ' The copy is named after the movie's Text and overwrites an earlier copy
                        ' with the same name.
                        IO.File.Copy(EPGFilename, String.Format("{0}\{1}_EPG.txt", OutputPath, Movie.Text), True)
                    End If
                End If

                Select Case Movie.InputType
                    ' StartUdrec writes into OutputPath for ES projects and into Temp otherwise,
                    ' which is why audio for video-only PES movies is then gathered from Temp.
                    Case InputType.PES
                        StartUdrec(Movie)
                        If Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Abort OrElse Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Error Then Exit Sub

                        If Movie.OnlyVideo Then Movie.GetAudioStreams(Temp)

                    Case InputType.VDR
                        ' Input is the first movie's input folder, which is not necessarily this
                        ' movie's folder.
                        If Movie.OnlyVideo Then Movie.GetAudioStreams(Input)
                    Case InputType.MPG, InputType.MP4, InputType.avi
                        Muxxi.OUTPUT.LOG.WriteLine("Verwende durch Project-X erstellte ES-Dateien", Images.Icon.Info)
                        If Movie.OnlyVideo Then Movie.GetAudioStreams(Input)
                End Select

                ' Processing goes on while the status is neither Abort nor Error.
                If Not Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Abort AndAlso Not Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Error Then
                Else
                    Exit Sub
                End If

            Next Movie
            ' An ES project ends once all of its movies are converted.
            If Type = ProjectType.ES Then Exit Sub

            ' The second pass requires a video ending in .mpv or .m2v and audio ending in .ac3,
            ' .mp2 or .mpa; any other extension marks Error, and the run stops after the movie
            ' that failed, before mplex starts.
            Muxxi.OUTPUT.LOG.WriteLine("Folgende Dateien werden verarbeitet:", Images.Icon.Input)

            Dim ext As String
            For Each Movie As Movie In Movies
                ' Extensions are compared in lower case, so "Film01.MPV" passes as ".mpv".
                ext = Path.GetExtension(Movie.Video.FullPath).ToLower
                If ext = ".mpv" OrElse ext = ".m2v" Then
                    Muxxi.OUTPUT.LOG.WriteLine(String.Format("Titel {0:d}: {1}", Movies.IndexOf(Movie) + 1, Movie.Video.FileName), Images.Icon.Video)
                    Dim extAudio As String
                    For Each Audio As Audio In Movie.Audios
                        extAudio = Path.GetExtension(Audio.FullPath).ToLower
                        If extAudio = ".ac3" OrElse extAudio = ".mp2" OrElse extAudio = ".mpa" Then
                            Muxxi.OUTPUT.LOG.WriteLine(String.Format("Titel {0:d}: {1}: {2}", Movies.IndexOf(Movie) + 1, Audio.Language.Name, Audio.FileName), Images.Icon.Audio)
                        Else
                            Muxxi.OUTPUT.LOG.WriteLine(Audio.FileName, Images.Icon.Error)
                            Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Error
                        End If
                    Next
                Else
                    Muxxi.OUTPUT.LOG.WriteLine("Es wurde keine gültige Video-Datei gefunden!", Images.Icon.Error)
                    Muxxi.OUTPUT.LOG.WriteLine("Alle weiteren Verarbeitungsschritte werden daher abgebrochen", Images.Icon.None)
                    Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Error
                End If
                If Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Abort OrElse Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Error Then Exit Sub
                Muxxi.OUTPUT.LOG.EmptyLine()
            Next Movie
            ' An ES project has ended after its conversion. Reaching mplex needs a valid video and
            ' valid audio for every movie.
            If Type <> ProjectType.ES AndAlso Not Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Abort AndAlso Not Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Error Then
            Else
                Exit Sub
            End If

            ' Every movie reaching this call has valid files; StartMPLEX writes one .mpg per
            ' movie.
            StartMPLEX()  'ES zu MPG
            If Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Abort OrElse Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Error Then Exit Sub
            Muxxi.OUTPUT.ProjectProcessing.Out.WriteLine("Mplex completed in " & Functions.EndTime(StartTime))

            If Type = ProjectType.MPG Then Exit Sub

            ' Temps is the folder dvdauthor writes into: Temp for VOB projects and OutputPath for
            ' DVD projects, the same split StartDVDauthor uses for its dest attribute.
            Select Case Type
                Case ProjectType.VOB
                    Temps = Temp
                Case Else
                    Temps = OutputPath
            End Select

            ' VOB projects always clear old VIDEO_TS and AUDIO_TS folders, because MergeVOBFiles
            ' joins every VOB it finds in Temp\VIDEO_TS; DVD projects clear them unless
            ' KeepDVDStructure is set.
            If Not KeepDVDStructure Or Type = ProjectType.VOB Then 'Dvddirectories löschen
                Muxxi.OUTPUT.LOG.WriteLine("Lösche vorhandene VIDEO_TS und AUDIO_TS Verzeichnisse!", Images.Icon.Recycle)
                Muxxi.OUTPUT.LOG.EmptyLine()
                If System.IO.Directory.Exists(Temps & "\VIDEO_TS") Then System.IO.Directory.Delete(Temps & "\VIDEO_TS", True)
                If System.IO.Directory.Exists(Temps & "\AUDIO_TS") Then System.IO.Directory.Delete(Temps & "\AUDIO_TS", True)
            End If

            ' Menu.mpg and JumpMenu.mpg have to exist in Temp before StartDVDauthor refers to them
            ' in dvdauthor.xml.
            If CreateDVDMenu AndAlso Type = ProjectType.DVD Then StartDVDMenuCreation() 'Menu

            StartDVDauthor() 'VOB+Order Portions of project file and directory into a DVD layout
            If Type = ProjectType.DVD OrElse Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Abort OrElse Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Error Then Exit Sub

            Muxxi.OUTPUT.LOG.WriteLine("Starte VOB-Erstellung...", Images.Icon.Start)
            ' Joins the VOBs that dvdauthor produced in Temp\VIDEO_TS into one file in OutputPath.
            MergeVOBFiles()
            If Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Abort OrElse Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Error Then Exit Sub
            Muxxi.OUTPUT.ProjectProcessing.Out.WriteLine("Merging completed in " & Functions.EndTime(StartTime))
        End Sub
#End Region
#End Region


#Region "VIDEO SPLITTING"
        ''' <summary>
        ''' Converts one PES movie to elementary streams through the udrec tool type, then points
        ''' Movie.Video, and for movies with an audio list each .apes audio, at the new files. The
        ''' command line is built as -f, the quoted input files, -o with the base name, optional
        ''' split and sync switches, and -es last.
        ''' </summary>
        Private Sub StartUdrec(ByVal Movie As Movie)
            Muxxi.OUTPUT.LOG.WriteLine("PES zu ES-Konvertierung wird gestartet...", Images.Icon.Start)
            Muxxi.OUTPUT.LOG.LogDialog.ProgressValue = 0

#Region "CREATE "
            Dim outputpfad As String
            Dim sStartParams As String
            ' ES projects keep the converted streams as their result; the other types treat them
            ' as intermediates in Temp.
            If Type = ProjectType.ES Then outputpfad = OutputPath Else outputpfad = Temp

            Dim OutputBaseFileName As String = outputpfad & "\" & Movie.Text

            ' Folder of the input video; it is searched for .apes files when the movie is
            ' video-only.
            Dim AudioFolder As New DirectoryInfo(Movie.Video.DirectoryName)
#End Region

#Region "INITIALISIERUNG"
            sStartParams = "-f """ & Movie.Video.FullPath & """" 'Inputfiles
            ' Uses the movie's audio list when it has audio, otherwise every .apes file next to
            ' the video.
            If Not Movie.OnlyVideo Then 'Audio vorhanden
                For Each Audio As Audio In Movie.Audios
                    sStartParams &= " """ & Audio.FullPath & """"
                Next
            ElseIf Movie.OnlyVideo Then
                Dim ApesFiles() As String = Functions.GetFiles(AudioFolder, "*.apes")
                For Each Audio As String In ApesFiles
                    sStartParams &= " """ & Audio & """"
                Next
            End If

            sStartParams &= " -o """ & OutputBaseFileName & """"

            ' -1 means no split; any other value is passed on and logged as a number of sequences.
            If Movie.VSplit <> -1 Then
                sStartParams &= " -vsplit " & Movie.VSplit
                Muxxi.OUTPUT.LOG.WriteLine("Automatischer Video-Schnitt aktiviert! Erfolgt nach " & Movie.VSplit & " Sequenzen", Images.Icon.Info)
            End If
            If Movie.ASplit <> -1 Then
                sStartParams &= " -asplit " & Movie.ASplit
                Muxxi.OUTPUT.LOG.WriteLine("Automatischer Audio-Schnitt aktiviert! Erfolgt nach " & Movie.ASplit & " Sequenzen", Images.Icon.Info)
            End If

            If Settings.Udrec.RewriteGTC Then sStartParams &= " -gtc"
            If Movie.GenerateIDD Then sStartParams &= " -idd" 'Was soll den der iDD übrigens?(i-frame = decoding = idd?) -msc verhindert die auszeichnung die i-Frame sequenzen (vorher dann evtl. ohne zerteilung konvertieren)
            If Settings.Udrec.UseMinSyncCount Then sStartParams &= " -msc " & Settings.Udrec.MinSyncCount

            sStartParams &= " -es"
#End Region

#Region "STARTEN des UDREC-Vorgangs"
            'delete existing MPV
            Dim Files() As String = Functions.GetFiles(New DirectoryInfo(outputpfad), String.Format("{0}??.MPV", Movie.Text))
            ' Removes MPV files left over under this movie's name, so the largest-file search
            ' below sees only files from this run.
            For Each File As String In Files
                System.IO.File.Delete(File)
            Next

            'Get SIZE of OUTPUT-File
            Muxxi.OUTPUT.LOG.LogDialog.ProgressMax = CInt(New FileInfo(Movie.Video.FullPath).Length / 1048576)

            'Progress bar
            Dim Watcher As New FileSystemWatcher(outputpfad, String.Format("{0}*.MPV", Movie.Text))
            ' The watcher covers every MPV file of this movie in outputpfad and reacts to size
            ' changes only. SynchronizingObject hands its events to the log dialog's thread, where
            ' MPV_Changed updates the progress bar; ProgressMax set above is the input size in
            ' MiB, the same unit MPV_Changed reports.
            Watcher.EnableRaisingEvents = True
            Watcher.NotifyFilter = System.IO.NotifyFilters.Size
            Watcher.SynchronizingObject = Muxxi.OUTPUT.LOG.LogDialog
            AddHandler Watcher.Changed, AddressOf MPV_Changed

            ' Watcher events are enabled only around the Start call, and the watcher is disposed
            ' right after it.
            Muxxi.OUTPUT.ProjectProcessing.Start(sStartParams, Muxxi.OUTPUT.ProjectProcessing.Type.udrec)
            Watcher.EnableRaisingEvents = False
            Watcher.Dispose()
            Watcher = Nothing
#End Region

            If Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Abort OrElse Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Error Then Exit Sub

#Region "SUCHEN nach IFRAME und OUTPUT-Größe"
            Muxxi.OUTPUT.LOG.LogDialog.ProgressValue = 0
            Muxxi.OUTPUT.LOG.WriteLine("PES zu ES-Konvertierung abgeschlossen", Images.Icon.Complete)

            Dim AdditionalFilename As String
            AudioFolder = New DirectoryInfo(outputpfad)
            ' Split output can produce several numbered files; the largest one becomes the movie's
            ' video.
            Dim VideoFiles() As String = Functions.GetFiles(AudioFolder, String.Format("{0}??.mpv", Movie.Text))
            Dim LongestFile As String = ""
            Dim LongestFileSize As Long
            For Each File As String In VideoFiles
                ' A size of 0 marks that no file has been taken yet, so the first file found is
                ' always taken.
                If LongestFileSize = 0 Then
                    LongestFile = File
                    LongestFileSize = New FileInfo(File).Length
                Else
                    If LongestFileSize < New FileInfo(File).Length Then
                        LongestFile = File
                        LongestFileSize = New FileInfo(File).Length
                    End If
                End If
            Next

            'Maximales Übersetzungsfaktor
            Dim vfac As Double = CDbl(LongestFileSize) / New FileInfo(Movie.Video.FullPath).Length
            ' vfac above is the output-to-input size ratio of the video, e.g. 900 MB of MPV from a
            ' 1000 MB PES gives 0.9. If no MPV was found, LongestFile stays empty and the
            ' existence check below fails, marking Error.
            Movie.Video.FullPath = LongestFile

            If Not File.Exists(Movie.Video.FullPath) Then
                Muxxi.OUTPUT.LOG.WriteLine("Bei der Verarbeitung ist ein Fehler aufgetreten!", Images.Icon.Error)
                Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Error
                Exit Sub
            End If

            ' Video-only movies have no audio list to match; Muxx fetches their audio from Temp
            ' afterwards.
            If Movie.OnlyVideo Then Exit Sub 'if waste in DVDAudiomarker remained

            ' Drops the last six characters, e.g. "Film01.mpv" becomes "Film", so the audio search
            ' covers every numbered part.
            AdditionalFilename = Left(Movie.Video.FileName, Movie.Video.FileName.Length - 6)

            Dim AudioFiles() As String = Functions.GetFiles(AudioFolder, AdditionalFilename & "??.ac3;" & AdditionalFilename & "??.mp2")
            Dim InputAudioSize As Long
            ' Each new audio file is mapped back to an input: its size divided by vfac estimates
            ' the original size, and the first .apes input within 85 % to 105 % of that estimate
            ' takes the new path. E.g. a 90 MB .ac3 with vfac 0.9 estimates 100 MB and matches a
            ' 100 MB .apes. An input already switched to .ac3 or .mp2 no longer has the .apes
            ' extension, so it is not matched twice.
            For Each File As String In AudioFiles
                InputAudioSize = New FileInfo(File).Length / vfac
                'Ersetzen
                For Each Audio As Audio In Movie.Audios
                    If Path.GetExtension(Audio.FullPath) = ".apes" Then
                        Dim FileSize As Long = New FileInfo(Audio.FullPath).Length
                        If FileSize * 0.85 < InputAudioSize And FileSize * 1.05 > InputAudioSize Then
                            Audio.FullPath = File
                            Exit For
                        End If
                    End If
                Next
            Next
            Muxxi.OUTPUT.LOG.EmptyLine()
#End Region
        End Sub

        ''' <summary>
        ''' Progress handler for StartUdrec: it cuts the last ten characters off the changed file's
        ''' name and adds up the sizes in MiB of every .mpv file starting with the rest, so split
        ''' output counts as a whole. E.g. files of 300 and 200 MiB show 500. Sizes are rounded per
        ''' file and summed in a Short.
        ''' </summary>
        Private Sub MPV_Changed(ByVal sender As System.Object, ByVal e As System.IO.FileSystemEventArgs)
            Dim sFilename As String = Left(e.Name, e.Name.Length - 10)

            Dim files() As String = Functions.GetFiles(New FileInfo(e.FullPath).Directory, sFilename & "*.mpv")
            Dim iSize As Short
            For Each file As String In files
                iSize += CShort(New FileInfo(file).Length / 1048576)
            Next
            Muxxi.OUTPUT.LOG.LogDialog.ProgressValue = iSize
        End Sub
#End Region

#Region "START MUXING"
        ''' <summary>
        ''' Muxes each movie's video and audio into one &lt;Text&gt;.mpg through the mplex tool
        ''' type, in the order of Movies; the order of Movie.Audios becomes the order of the audio
        ''' files on the command line. Abort or Error stops at the movie that failed.
        ''' </summary>
        Private Sub StartMPLEX()
            Muxxi.OUTPUT.LOG.EmptyLine()
            Muxxi.OUTPUT.LOG.WriteLine("Starte Mplex...", Images.Icon.Start)

            For Each Movie As Movie In Movies
                Muxxi.OUTPUT.LOG.LogDialog.ProgressValue = 0
                If Not Movies.IndexOf(Movie) = 0 Then Muxxi.OUTPUT.LOG.EmptyLine()
                Muxxi.OUTPUT.LOG.WriteLine(String.Format("Titel {0:d} '{1}'", Movies.IndexOf(Movie) + 1, Movie.Text), Images.Icon.Info)
                Dim sOutput As String 'Output Part
                ' MPG projects write the result directly; VOB and DVD projects leave it in Temp,
                ' where StartDVDauthor expects Temp\<Text>.mpg.
                If Type = ProjectType.MPG Then sOutput = OutputPath Else sOutput = Temp
                Dim sInputParams As String = "-r 0 -f 8 -o """ & sOutput & "\" & Movie.Text & ".mpg"" """ & Movie.Video.FullPath & """ " 'Input Part
                For Each Audio As Audio In Movie.Audios
                    sInputParams &= """" & Audio.FullPath & """ "
                Next

                Muxxi.OUTPUT.LOG.WriteLine(String.Format("Erstelle '{0}.mpg'", Movie.Text), Images.Icon.Output)

                'Get SIZE of OUTPUT-File
                Muxxi.OUTPUT.LOG.LogDialog.ProgressMax = Movie.GetMovieSize

                'Progress bar
                Dim Watcher As New FileSystemWatcher(sOutput, String.Format("{0}.mpg", Movie.Text))
                ' Watches only this movie's .mpg and sets progress to its current size through
                ' FileSize_Changed; ProgressMax comes from Movie.GetMovieSize.
                Watcher.EnableRaisingEvents = True
                Watcher.NotifyFilter = System.IO.NotifyFilters.Size
                Watcher.SynchronizingObject = Muxxi.OUTPUT.LOG.LogDialog
                AddHandler Watcher.Changed, AddressOf FileSize_Changed
                Muxxi.OUTPUT.ProjectProcessing.Start(sInputParams, Muxxi.OUTPUT.ProjectProcessing.Type.mplex)
                Watcher.EnableRaisingEvents = False
                Watcher.Dispose()
                Watcher = Nothing

                If Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Abort OrElse Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Error Then Exit Sub

                ' Only PES movies produced these ES files in Temp, so only they are removed; the
                ' patterns cover the numbered mpv, mp2 and ac3 parts and any idd file of the
                ' movie.
                If Movie.InputType = InputType.PES AndAlso Settings.Temp.DeleteES Then
                    Dim Files() As String = Functions.GetFiles(New DirectoryInfo(Temp), String.Format("{0}??.mpv;{0}??.mp2;{0}??.ac3;{0}*.idd", Movie.Text))
                    For Each File As String In Files
                        System.IO.File.Delete(File)
                    Next
                    Muxxi.OUTPUT.LOG.WriteLine("ES-Dateien wurden gelöscht!", Images.Icon.Info)
                End If
            Next Movie

            Muxxi.OUTPUT.LOG.WriteLine("Muxx-Vorgang abgeschlossen", Images.Icon.Complete)
        End Sub
#End Region

#Region "Start Creation of DVDMenu"
        ''' <summary>
        ''' Builds the title menu. It draws a 720x576 background with the project title and one
        ''' entry per movie, plus highlight and select overlays, saves them to Temp, encodes the
        ''' background and a black jump clip to MPEG, then runs spumux to lay the buttons over the
        ''' background as Menu.mpg. ProgressMax 5 matches the five progress steps set below.
        ''' </summary>
        Private Sub StartDVDMenuCreation()
            Muxxi.OUTPUT.LOG.EmptyLine()
            Muxxi.OUTPUT.LOG.WriteLine("Erstelle DVD-Titel Menü...", Images.Icon.Start)
            Muxxi.OUTPUT.LOG.LogDialog.ProgressValue = 0
            Muxxi.OUTPUT.LOG.LogDialog.ProgressMax = 5

            Dim sStartParams As String

            ' All images share 720x576 and the same resolution, so the overlays line up pixel for
            ' pixel with the background.
            Dim BackgroundImage As New Bitmap(720, 576)
            BackgroundImage.SetResolution(75, 80)
            Dim BackgroundGraphic As Graphics = Graphics.FromImage(BackgroundImage)
            BackgroundGraphic.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            BackgroundGraphic.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
            BackgroundGraphic.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

            ' A configured background file is scaled to 720x576; otherwise the background is
            ' filled with a solid colour.
            If Not Settings.DVDMenu.Background = String.Empty Then 'Hintergrund
                Dim Original As New Bitmap(Settings.DVDMenu.Background)
                Dim ImagePic As New Bitmap(Original, 720, 576)
                Original.Dispose()
                ImagePic.SetResolution(75, 80)
                BackgroundGraphic.DrawImage(ImagePic, 0, 0)
                ImagePic.Dispose()
            Else
                BackgroundGraphic.FillRectangle(New SolidBrush(Settings.DVDMenu.BackgroundColor), 0, 0, 720, 576)
            End If


            'Create_Images
            Dim titleImage As New Bitmap(720, 576)
            ' Nothing is drawn on titleImage below; it is saved as Image.png, the base image
            ' spumux.xml names.
            titleImage.SetResolution(75, 80)
            Dim titleGraphic As Graphics = Graphics.FromImage(titleImage)
            titleGraphic.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            titleGraphic.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
            titleGraphic.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

            Dim HighlightImage As New Bitmap(720, 576)
            HighlightImage.SetResolution(75, 80)
            Dim HighlightGraphic As Graphics = Graphics.FromImage(HighlightImage)
            HighlightGraphic.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            HighlightGraphic.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
            HighlightGraphic.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

            Dim SelectImage As New Bitmap(720, 576)
            SelectImage.SetResolution(75, 80)
            Dim SelectGraphic As Graphics = Graphics.FromImage(SelectImage)
            SelectGraphic.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            SelectGraphic.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
            SelectGraphic.CompositingQuality = Drawing2D.CompositingQuality.HighQuality


            ' The title box starts at xTitle and yTitle, its width is xTitleR minus xTitle, text
            ' wraps inside that width, and its height is the measured height.
            Dim iX As Short = Settings.DVDMenu.xTitle
            Dim iY As Short = Settings.DVDMenu.yTitle
            Dim SF As New StringFormat
            Dim ActualRect As RectangleF

            If Settings.DVDMenu.ShowDVDTitle Then 'Titel
                ' Unchecked is near, Checked centre, Indeterminate far. Other values keep the default.
                Select Case Settings.DVDMenu.CenterTitle
                    Case CheckState.Checked
                        SF.Alignment = StringAlignment.Center
                        SF.LineAlignment = StringAlignment.Center
                    Case CheckState.Unchecked
                        SF.Alignment = StringAlignment.Near
                        SF.LineAlignment = StringAlignment.Near
                    Case CheckState.Indeterminate
                        SF.Alignment = StringAlignment.Far
                        SF.LineAlignment = StringAlignment.Far
                End Select
                Dim RectSF As SizeF = BackgroundGraphic.MeasureString(Text, New Font(Settings.DVDMenu.FontArt, Settings.DVDMenu.FontSize, Settings.DVDMenu.FontStyle, GraphicsUnit.Pixel), CInt(Settings.DVDMenu.xTitleR - iX), SF)
                ActualRect = New RectangleF(iX, iY, CInt(Settings.DVDMenu.xTitleR - iX), RectSF.Height)

                BackgroundGraphic.DrawString(Text, New Font(Settings.DVDMenu.FontArt, Settings.DVDMenu.FontSize, Settings.DVDMenu.FontStyle, GraphicsUnit.Pixel), New SolidBrush(Settings.DVDMenu.TitleColor), ActualRect, SF)
            End If

            ' Holds one rectangle per movie, in the order of Movies; spumux.xml numbers them
            ' Button 1, 2 and so on, matching the button names in dvdauthor.xml.
            Dim ClickRegions As New ArrayList

            iX = Settings.DVDMenu.xMovie
            iY = Settings.DVDMenu.yMovie
            Dim xKlick As Short = 0
            ' Movies(0) supplies the row height used for vertical centring and for the button
            ' offsets, so the menu needs at least one movie.
            Dim FirstMovie As Movie = Movies(0)


            ' SF is reused from the title. If CenterMovie is none of these states, the title's
            ' alignment stays in effect.
            SF.FormatFlags = StringFormatFlags.NoWrap
            Select Case Settings.DVDMenu.CenterMovie
                Case CheckState.Checked
                    SF.Alignment = StringAlignment.Center
                    SF.LineAlignment = StringAlignment.Center

                Case CheckState.Unchecked
                    SF.Alignment = StringAlignment.Near
                    SF.LineAlignment = StringAlignment.Near

                Case CheckState.Indeterminate
                    SF.Alignment = StringAlignment.Far
                    SF.LineAlignment = StringAlignment.Far

            End Select

            Dim RectSize As SizeF = BackgroundGraphic.MeasureString(FirstMovie.Text, New Font(Settings.DVDMenu.FontArtMovie, Settings.DVDMenu.FontSizeMovie, Settings.DVDMenu.FontStyleMovie, GraphicsUnit.Pixel))
            Dim iMovieHeight As Short = CShort(RectSize.Height)

            ' Centres the list in the space below yMovie, then shifts it up by half a row. E.g.
            ' yMovie 100, row height 30, three movies, distance 10: block height 90 + 20 = 110,
            ' and iY = (238 − 55) + 100 − 15 = 268.
            If Settings.DVDMenu.AlignMovies Then
                Dim iAnzahl As Short = CShort(Movies.Count)
                Dim ButtonsHeight As Short = CShort((iMovieHeight * iAnzahl) + ((iAnzahl - 1) * Settings.DVDMenu.MovieDistance))
                iY = CShort((((576 - iY) / 2) - (ButtonsHeight / 2)) + iY - (iMovieHeight / 2))
            End If

            For Each Movie As Movie In Movies
                RectSize = BackgroundGraphic.MeasureString(Movie.DVDText, New Font(Settings.DVDMenu.FontArtMovie, Settings.DVDMenu.FontSizeMovie, Settings.DVDMenu.FontStyleMovie, GraphicsUnit.Pixel), CInt(Settings.DVDMenu.xMovieR - iX), SF)
                ActualRect = New RectangleF(iX, iY, CInt(Settings.DVDMenu.xMovieR - iX), RectSize.Height)
                BackgroundGraphic.DrawString(Movie.DVDText, New Font(Settings.DVDMenu.FontArtMovie, Settings.DVDMenu.FontSizeMovie, Settings.DVDMenu.FontStyleMovie, GraphicsUnit.Pixel), New SolidBrush(Settings.DVDMenu.ButtonColor), ActualRect, SF)

                ' Text layout: the entry text itself is drawn in the highlight and select colours,
                ' and its whole text box becomes the click area.
                If Settings.DVDMenu.ButtonLayout = "Text" Then
                    HighlightGraphic.DrawString(Movie.DVDText, New Font(Settings.DVDMenu.FontArtMovie, Settings.DVDMenu.FontSizeMovie, Settings.DVDMenu.FontStyleMovie, GraphicsUnit.Pixel), New SolidBrush(Settings.DVDMenu.HighlightColor), ActualRect, SF)
                    SelectGraphic.DrawString(Movie.DVDText, New Font(Settings.DVDMenu.FontArtMovie, Settings.DVDMenu.FontSizeMovie, Settings.DVDMenu.FontStyleMovie, GraphicsUnit.Pixel), New SolidBrush(Settings.DVDMenu.SelectColor), ActualRect, SF)
                    iY = CShort(iY + RectSize.Height)
                    ClickRegions.Add(ActualRect)
                Else 'Button

                    'Calculate Area for button 
                    Dim CharR As System.Drawing.CharacterRange() = New CharacterRange(0) {}
                    ' Button layout: measures the exact bounds of the text, then places a bar of
                    ' ButtonHeight directly under the text line, with the text's left edge and
                    ' width; only that bar is drawn in the overlays.
                    CharR(0) = New CharacterRange(0, Movie.DVDText.Length)
                    SF.SetMeasurableCharacterRanges(CharR)
                    Dim RgnTmp As Region() = BackgroundGraphic.MeasureCharacterRanges(Movie.DVDText, New Font(Settings.DVDMenu.FontArtMovie, Settings.DVDMenu.FontSizeMovie, Settings.DVDMenu.FontStyleMovie, GraphicsUnit.Pixel), ActualRect, SF)
                    ActualRect = RgnTmp(0).GetBounds(BackgroundGraphic)

                    'Draw Bounds
                    xKlick = CShort(ActualRect.Left)
                    iY = CShort(iY + RectSize.Height)
                    ActualRect = New RectangleF(xKlick, iY, ActualRect.Width, Settings.DVDMenu.ButtonHeight)
                    HighlightGraphic.FillRectangle(New SolidBrush(Settings.DVDMenu.HighlightColor), ActualRect)
                    SelectGraphic.FillRectangle(New SolidBrush(Settings.DVDMenu.SelectColor), ActualRect)

                    ClickRegions.Add(ActualRect)
                End If

                ' Moves down by the gap, and in button layout also past the bar, so the next entry
                ' starts below it.
                If Settings.DVDMenu.ButtonLayout = "Text" Then
                    iY = CShort(iY + Settings.DVDMenu.MovieDistance)
                Else
                    iY = CShort(iY + Settings.DVDMenu.MovieDistance + Settings.DVDMenu.ButtonHeight)
                End If

                'Bottom of the menu is reached before the next movie: stop
                If iY + iMovieHeight > 570 AndAlso Movie IsNot Movies(Movies.Count - 1) Then
                    Muxxi.OUTPUT.LOG.WriteLine("Menü kann auf Grund der Filmanzahl nicht erstellt werden!", Images.Icon.Error)
                    CreateDVDMenu = False
                    Exit Sub
                End If
            Next


            'dead_transparent
            Dim DeadImage As New Bitmap(720, 576)
            DeadImage.SetResolution(75, 80)
            Dim DeadGraph As Graphics = Graphics.FromImage(DeadImage)
            DeadGraph.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            DeadGraph.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
            DeadGraph.CompositingQuality = Drawing2D.CompositingQuality.HighQuality


            ' JumpMenu is a plain black frame; it becomes the clip each titleset's root menu plays
            ' before jumping to its title.
            DeadGraph.FillRectangle(Brushes.Black, 0, 0, 720, 576)

            'Save the images
            SaveImage(BackgroundImage, Temp & "\Background.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
            ' These file names are the ones the encoder commands, spumux.xml and dvdauthor.xml
            ' refer to, so they have to change together.
            SaveImage(titleImage, Temp & "\Image.png", System.Drawing.Imaging.ImageFormat.Png)
            SaveImage(HighlightImage, Temp & "\Highlight.png", System.Drawing.Imaging.ImageFormat.Png)
            SaveImage(SelectImage, Temp & "\Select.png", System.Drawing.Imaging.ImageFormat.Png)
            SaveImage(DeadImage, Temp & "\JumpMenu.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)

            BackgroundImage.Dispose()
            titleImage.Dispose()
            HighlightImage.Dispose()
            SelectImage.Dispose()
            DeadImage.Dispose()

            Muxxi.OUTPUT.LOG.LogDialog.ProgressValue = 1
            Muxxi.OUTPUT.LOG.EmptyLine()
            Muxxi.OUTPUT.LOG.WriteLine("JPEG2YUV plus MPEG2ENC für das Titelmenu", Images.Icon.Start)
            ' Background.jpg becomes Background.m2v in one piped command line; the JumpMenu below
            ' uses the same encoder options.
            sStartParams = "/C jpeg2yuv -n 1 -I p -f 25 -j """ & Temp & "\Background.jpg"" | mpeg2enc -n p -f8 -a2 -o """ & Temp & "\Background.m2v"""
            Muxxi.OUTPUT.ProjectProcessing.Start(sStartParams, Muxxi.OUTPUT.ProjectProcessing.Type.jpeg2yuv)

            Muxxi.OUTPUT.LOG.WriteLine("JPEG2YUV für das JumpMenu", Images.Icon.Start)
            ' JumpMenu is encoded in two steps, through an intermediate JumpMenu.yuv in Temp.
            sStartParams = "/C jpeg2yuv -n 1 -I p -f 25 -j """ & Temp & "\JumpMenu.jpg"" > """ & Temp & "\JumpMenu.yuv"""
            Muxxi.OUTPUT.ProjectProcessing.Start(sStartParams, Muxxi.OUTPUT.ProjectProcessing.Type.jpeg2yuv)
            Muxxi.OUTPUT.LOG.LogDialog.ProgressValue = 2

            Muxxi.OUTPUT.ProjectProcessing.Start(sStartParams, Muxxi.OUTPUT.ProjectProcessing.Type.mpeg2enc)
            Muxxi.OUTPUT.LOG.WriteLine("MPEG2ENC für das JumpMenu", Images.Icon.Start)
            sStartParams = "/C mpeg2enc -n p -f8 -a2 -o """ & Temp & "\JumpMenu.m2v"" < """ & Temp & "\JumpMenu.yuv"""
            Muxxi.OUTPUT.ProjectProcessing.Start(sStartParams, Muxxi.OUTPUT.ProjectProcessing.Type.mpeg2enc)
            Muxxi.OUTPUT.LOG.LogDialog.ProgressValue = 3

            Muxxi.OUTPUT.LOG.WriteLine("MPLEX für das Titelmenu", Images.Icon.Start)
            ' Both m2v files are wrapped into .mpg by mplex; Background.mpg is the input spumux
            ' reads at the end.
            sStartParams = String.Format("-f8 -o ""{0}\Background.mpg"" ""{0}\Background.m2v""", Temp)
            Muxxi.OUTPUT.ProjectProcessing.Start(sStartParams, Muxxi.OUTPUT.ProjectProcessing.Type.mplex)

            Muxxi.OUTPUT.LOG.WriteLine("MPLEX für das JumpMenu", Images.Icon.Start)
            sStartParams = String.Format("-f8 -o ""{0}\JumpMenu.mpg"" ""{0}\JumpMenu.m2v""", Temp)
            Muxxi.OUTPUT.ProjectProcessing.Start(sStartParams, Muxxi.OUTPUT.ProjectProcessing.Type.mplex)
            Muxxi.OUTPUT.LOG.LogDialog.ProgressValue = 4

            Muxxi.OUTPUT.LOG.WriteLine("Erstelle 'spumux.xml'", Images.Icon.Write)
            ' One spu covering the whole menu from time zero, with image, highlight and select
            ' files and one button per click region; force yes and autoorder rows are passed on to
            ' spumux.
            Dim spumuxxml As XmlTextWriter = New XmlTextWriter(Temp & "\spumux.xml", Encoding.Default)

            With spumuxxml
                .Formatting = Formatting.Indented
                .Indentation = 4

                .WriteStartDocument()
                .WriteStartElement("subpictures")
                .WriteStartElement("stream")
                .WriteStartElement("spu")
                .WriteAttributeString("start", "00:00:00.00")
                .WriteAttributeString("image", Temp & "\Image.png")
                .WriteAttributeString("highlight", Temp & "\Highlight.png")
                .WriteAttributeString("select", Temp & "\Select.png")
                .WriteAttributeString("force", "yes")
                .WriteAttributeString("autoorder", "rows")
                Dim count As Short = 1
                For Each Rect As RectangleF In ClickRegions
                    .WriteStartElement("button")
                    ' The DVD setting chooses whether the button name goes into a label or a name
                    ' attribute; the text is "Button n" either way.
                    If Not Settings.DVD.UseDVDauthor_0_6_10 Then
                        .WriteAttributeString("label", String.Format("Button {0}", count))
                    ElseIf Settings.DVD.UseDVDauthor_0_6_10 Then
                        .WriteAttributeString("name", String.Format("Button {0}", count))
                    End If
                    .WriteAttributeString("x0", Rect.Left)
                    ' In button layout the region's top is moved up by the row height, so the
                    ' click area covers the text above the bar as well as the bar itself. E.g. bar
                    ' top 300 and row height 30 give y0 270.
                    If Settings.DVDMenu.ButtonLayout = "Text" Then
                        .WriteAttributeString("y0", Rect.Top)
                    Else 'Per Button without height of text
                        .WriteAttributeString("y0", Rect.Top - iMovieHeight)
                    End If
                    .WriteAttributeString("x1", Rect.Right)
                    .WriteAttributeString("y1", Rect.Bottom)
                    count = CShort(count + 1)
                    .WriteEndElement() '</button>
                Next

                .WriteEndElement() '</spu>
                .WriteEndElement() '</stream> 
                .WriteEndElement() '</subpictures> 
                .WriteEndDocument() '</xml>

                .Close()
            End With
            spumuxxml = Nothing

            'call spumux with the previously created XML file
            Muxxi.OUTPUT.ProjectProcessing.Start(String.Format("/C spumux ""{0}\spumux.xml"" < ""{0}\Background.mpg"" > ""{0}\Menu.mpg""", Temp), Muxxi.OUTPUT.ProjectProcessing.Type.spumux)
            ' Menu.mpg, written by spumux from Background.mpg, is the vob StartDVDauthor puts into
            ' the vmgm menu.
            Muxxi.OUTPUT.LOG.LogDialog.ProgressValue = 5
            Muxxi.OUTPUT.LOG.WriteLine("DVD-Titel Menü erstellt...", Images.Icon.Complete)
        End Sub
#End Region

#Region "DVDauthor"

        ''' <summary>
        ''' Writes Temp\dvdauthor.xml (a vmgm with an optional title menu and one titleset per
        ''' movie), then runs the dvdauthor tool type on it. DVD projects build into OutputPath and
        ''' VOB projects into Temp, where MergeVOBFiles picks up VIDEO_TS.
        ''' </summary>
        Private Sub StartDVDauthor()
            Muxxi.OUTPUT.LOG.EmptyLine()
            Muxxi.OUTPUT.LOG.WriteLine("Starte DVD-Author...", Images.Icon.Start)
            Muxxi.OUTPUT.LOG.WriteLine("Erstelle 'dvdauthor.xml'", Images.Icon.Write)

            Muxxi.OUTPUT.LOG.LogDialog.ProgressValue = 0
            Dim sStartParams As String

            Dim ADVDXML As XmlTextWriter = New XmlTextWriter(Temp & "\dvdauthor.xml", Encoding.Default)

            Dim sDvdOutput As String
            If Type = ProjectType.DVD Then
                sDvdOutput = OutputPath
            Else
                sDvdOutput = Temp 'dvdand/or vob
            End If


            With ADVDXML
                .Formatting = Formatting.Indented
                .Indentation = 4
                .WriteStartDocument()
                .WriteStartElement("dvdauthor")
                .WriteAttributeString("dest", sDvdOutput)
                .WriteStartElement("vmgm")

                ' The menu commands keep state in two registers: g1 is 0 while the title menu
                ' shows and set to 1 when a title starts, and g2 holds the last chosen button. The
                ' pre command keeps g2 as the button when it is at least 1024 and otherwise sets
                ' 1024.
                If CreateDVDMenu AndAlso Type = ProjectType.DVD Then
                    .WriteStartElement("menus")
                    .WriteStartElement("pgc")
                    .WriteElementString("pre", "{ g1=0; if (g2 lt 1024) button=1024; if (g2 ge 1024) button=g2; }")

                    Dim i As Short
                    ' Buttons 1 to Movies.Count, each jumping to the root menu of the titleset
                    ' with the same number; the names match the "Button n" names in spumux.xml.
                    For i = 1 To Movies.Count 'Start at 1 because title menu is fixed at 1024 = g2
                        .WriteStartElement("button")
                        .WriteAttributeString("name", String.Format("Button {0}", i))
                        .WriteString("{g2=button;jump titleset " & i & " menu entry root;}")
                        .WriteEndElement() '</button>
                    Next

                    .WriteStartElement("vob")
                    .WriteAttributeString("file", Temp & "\Menu.mpg")
                    .WriteAttributeString("pause", "inf")
                    .WriteEndElement() '</vob>
                    .WriteEndElement() '</pgc>

                    .WriteEndElement() '</menus>
                End If

                .WriteEndElement() '<vmgm>

                For Each Movie As Movie In Movies
                    .WriteStartElement("titleset")

                    ' Root menu of each titleset: coming from the title menu (g1 = 0) it jumps
                    ' straight into title 1, and after a title has played (g1 = 1) it returns to
                    ' the title menu. Otherwise the JumpMenu clip plays, and its post command also
                    ' jumps to title 1.
                    If CreateDVDMenu AndAlso Type = ProjectType.DVD Then   'Menu at the very beginning
                        .WriteStartElement("menus")
                        .WriteStartElement("pgc")
                        .WriteAttributeString("entry", "root")
                        .WriteElementString("pre", "{ if (g1 eq 0) jump title 1; if (g1 eq 1) jump vmgm menu entry title; }")

                        .WriteStartElement("vob")
                        .WriteAttributeString("file", Temp & "\JumpMenu.mpg")
                        .WriteEndElement() '</vob>

                        .WriteElementString("post", "jump title 1;")
                        .WriteEndElement() '</pgc>

                        .WriteEndElement() '</menus>
                    End If

                    'Start of DVD title
                    .WriteStartElement("titles")
                    ' One audio element per track in Movie.Audios order, the order StartMPLEX
                    ' passed them to mplex; lang is left out when the language code is empty.
                    For Each Audio As Audio In Movie.Audios
                        Dim LANG As String = Audio.Language.Code.ToLower
                        .WriteStartElement("audio")
                        If LANG <> String.Empty Then .WriteAttributeString("lang", LANG)
                        .WriteEndElement()
                    Next

                    ' The chapter list defaults to "0", a single chapter at the start; only DVD
                    ' projects use ChapterDialog or ChapterLength.
                    Dim chapters As String = "0"

                    If Type = ProjectType.DVD Then
                        If Not Movie.ChapterDialog = String.Empty Then
                            chapters = Movie.ChapterDialog
                        ElseIf Not Movie.ChapterLength = 0 Then
                            ' Builds a mark every ChapterLength minutes up to FilmLength, e.g.
                            ' length 10 and film 35 give "0,10:00,20:00,30:00" once the trailing
                            ' comma is removed. If ChapterLength exceeds FilmLength the result is
                            ' "0".
                            Dim sb As New StringBuilder
                            sb.Append(("0,"))
                            For i2 As Short = Movie.ChapterLength To Movie.FilmLength Step Movie.ChapterLength
                                sb.Append(i2 & ":00,")
                            Next
                            sb.Remove(sb.Length - 1, 1)
                            chapters = sb.ToString
                        End If
                    End If

                    .WriteStartElement("pgc")
                    ' With a menu, each title sets g1 to 1 before playing and afterwards calls the
                    ' title menu, after the configured pause when it is not 0.
                    If CreateDVDMenu AndAlso Type = ProjectType.DVD Then .WriteElementString("pre", "g1=1;")
                    .WriteStartElement("vob")
                    ' The .mpg StartMPLEX left in Temp for VOB and DVD projects.
                    .WriteAttributeString("file", Temp & "\" & Movie.Text & ".mpg")
                    .WriteAttributeString("chapters", chapters)
                    If CreateDVDMenu AndAlso Type = ProjectType.DVD AndAlso Not Settings.DVDMenu.PauseAfterTitle = 0 Then .WriteAttributeString("pause", Settings.DVDMenu.PauseAfterTitle)
                    .WriteEndElement() '</vob>

                    If CreateDVDMenu AndAlso Type = ProjectType.DVD Then .WriteElementString("post", "call vmgm menu entry title;")

                    .WriteEndElement() '</pgc>
                    .WriteEndElement() '</titles>
                    .WriteEndElement() '</titleset>
                Next Movie

                .WriteEndElement() '</dvdauthor> 
                .WriteEndDocument() '</xml>
                .Close()
            End With
            ADVDXML = Nothing

            Muxxi.OUTPUT.LOG.WriteLine("'Dvdauthor.xml' erfolgreich erstellt", Images.Icon.Complete)
            Muxxi.OUTPUT.LOG.WriteLine("Generiere DVD-Struktur", Images.Icon.Complete)
            ' The tool is started with -x and the path of the XML file.
            sStartParams = " -x """ & Temp & "\dvdauthor.xml"""
            Muxxi.OUTPUT.ProjectProcessing.Start(sStartParams, Muxxi.OUTPUT.ProjectProcessing.Type.dvdauthor)

            If Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Abort OrElse Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Error Then Exit Sub
            Muxxi.OUTPUT.LOG.WriteLine("DVD-Struktur erstellt", Images.Icon.Complete)
            Muxxi.OUTPUT.LOG.EmptyLine()
            'DVDauthor End;

            'Delete MPG
            If Settings.Temp.DeleteMPG Then
                ' The intermediate .mpg files are removed only after a dvdauthor run without Abort
                ' or Error, since those leave the method above.
                For Each Movie As Movie In Movies
                    System.IO.File.Delete(Temp & "\" & Movie.Text & ".mpg")
                    Muxxi.OUTPUT.LOG.WriteLine(String.Format("'{0}' wurde gelöscht!", Movie.Text & ".mpg"), Images.Icon.Info)
                Next
            End If
            Muxxi.OUTPUT.LOG.EmptyLine()
        End Sub

#End Region

#Region "VOB Merging"

        ''' <summary>
        ''' Set at the start of Muxx; the completion times for mplex and merging are measured from
        ''' it.
        ''' </summary>
        Friend StartTime As Date

        ''' <summary>
        ''' Concatenates every .VOB in Temp\VIDEO_TS byte for byte into OutputPath\&lt;Text&gt;.vob,
        ''' where Text is taken from the first movie, and logs each input to the process log.
        ''' </summary>
        Private Sub MergeVOBFiles()
            Muxxi.OUTPUT.LOG.LogDialog.ProgressValue = 0
            Dim Movie As Movie = Movies(0)
            'Initialize
            Dim FileStream As System.IO.FileStream
            Dim BinaryReader As BinaryReader
            Dim BinaryWriter As BinaryWriter
            Dim FileInfo As FileInfo
            Dim DirInfo As System.IO.DirectoryInfo
            Dim FullDVDVOBs As FileInfo()

            DirInfo = New System.IO.DirectoryInfo(Temp & "\VIDEO_TS")
            FullDVDVOBs = DirInfo.GetFiles("*.VOB")
            Dim SumSize As Short = 0

            'Output to logfile
            Muxxi.OUTPUT.ProjectProcessing.Out.WriteLine()
            Muxxi.OUTPUT.ProjectProcessing.Out.WriteLine()
            Muxxi.OUTPUT.ProjectProcessing.Out.WriteLine()
            Muxxi.OUTPUT.ProjectProcessing.Out.WriteLine("------------------------------------------------------------------")
            Muxxi.OUTPUT.ProjectProcessing.Out.WriteLine("                         VOB Merge LOG")
            Muxxi.OUTPUT.ProjectProcessing.Out.WriteLine("------------------------------------------------------------------")
            Muxxi.OUTPUT.ProjectProcessing.Out.WriteLine()

            'Process
            Muxxi.OUTPUT.LOG.WriteLine("Erstelle " & Movie.Text & ".vob Datei:", Images.Icon.Output)

            FileStream = New FileStream(OutputPath & "\" & Movie.Text & ".vob", FileMode.Create)
            BinaryWriter = New BinaryWriter(FileStream)

            'Get SIZE of OUTPUT-File
            For Each FileInfo In FullDVDVOBs '(Array)
                ' ProgressMax is the sum of the inputs in MiB, each added and rounded into a
                ' Short, matching the MiB value FileSize_Changed reports.
                SumSize = CShort(SumSize + FileInfo.Length / 1048576)
            Next
            Muxxi.OUTPUT.LOG.LogDialog.ProgressMax = SumSize

            'Progress bar
            Dim Watcher As New FileSystemWatcher(OutputPath, String.Format("{0}.VOB", Movie.Text))
            Watcher.EnableRaisingEvents = True
            Watcher.NotifyFilter = System.IO.NotifyFilters.Size
            Watcher.SynchronizingObject = Muxxi.OUTPUT.LOG.LogDialog
            AddHandler Watcher.Changed, AddressOf FileSize_Changed

            Dim iterator As Integer = 1
            For Each DirIn As FileInfo In FullDVDVOBs
                Dim Input As String = DirIn.FullName
                Muxxi.OUTPUT.LOG.WriteLine(String.Format("verarbeite VOB#{0:d}: {1}", iterator, System.IO.Path.GetFileName(Input)), Images.Icon.Input)
                Muxxi.OUTPUT.ProjectProcessing.Out.WriteLine("Input File " & iterator & ": " & Input)
                iterator = iterator + 1
                FileStream = New FileStream(Input, FileMode.Open)
                BinaryReader = New BinaryReader(FileStream)
                Dim TempReadArray As Byte()

                ' Copies in 64 KiB blocks until ReadBytes returns an empty array at end of file;
                ' DoEvents lets the dialog handle input between blocks, so an Abort shows up here
                ' and ends the copy.
                Do
                    TempReadArray = BinaryReader.ReadBytes(65536)
                    BinaryWriter.Write(TempReadArray)
                    Application.DoEvents()
                    If Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Abort OrElse Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Error Then
                        Muxxi.OUTPUT.LOG.WriteLine("VOB Erstellung abgebrochen!", Images.Icon.Error)
                        Exit Do
                    End If
                Loop While TempReadArray.Length > 0

                BinaryReader.Close()
                ' After an abort the remaining inputs are skipped, the output is closed and the
                ' method leaves before success is logged.
                If Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Abort OrElse Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Error Then Exit For
            Next
            BinaryWriter.Close()

            Watcher.EnableRaisingEvents = False
            Watcher.Dispose()
            Watcher = Nothing

            If Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Abort OrElse Muxxi.OUTPUT.LOG.LogDialog.Status = ProcessStatusEnum.Error Then Exit Sub

            Muxxi.OUTPUT.LOG.LogDialog.ProgressValue = 0
            Muxxi.OUTPUT.ProjectProcessing.Out.WriteLine()
            Muxxi.OUTPUT.ProjectProcessing.Out.WriteLine("Output: " & OutputPath & "\" & Movie.Text & ".vob")
            Muxxi.OUTPUT.LOG.WriteLine("VOB-Datei erstellt", Images.Icon.Complete)

            'Delete dvd
            If Settings.Temp.DeleteDVD Then
                ' With DeleteDVD set, the DVD folders in Temp are removed after merging, leaving
                ' only the merged VOB.
                System.IO.Directory.Delete(Temp & "\VIDEO_TS", True)
                System.IO.Directory.Delete(Temp & "\AUDIO_TS", True)
                Muxxi.OUTPUT.LOG.WriteLine("DVD-Struktur wurde gelöscht!", Images.Icon.Info)
            End If
            Muxxi.OUTPUT.LOG.EmptyLine()
        End Sub

#End Region

        ''' <summary>
        ''' Writes through a FileStream, whose path the runtime maps like every other file call of the
        ''' project (Image.Save hands its path to GDI+ as it is).
        ''' </summary>
        Private Shared Sub SaveImage(ByVal Image As Image, ByVal FileName As String, ByVal Format As System.Drawing.Imaging.ImageFormat)
            Using Stream As New FileStream(FileName, FileMode.Create)
                Image.Save(Stream, Format)
            End Using
        End Sub

        ''' <summary>
        ''' Progress handler shared by mplex and the VOB merge: it shows the changed file's size in
        ''' MiB, e.g. 52,428,800 bytes shows as 50.
        ''' </summary>
        Private Sub FileSize_Changed(ByVal sender As System.Object, ByVal e As System.IO.FileSystemEventArgs)
            Muxxi.OUTPUT.LOG.LogDialog.ProgressValue = CInt(New FileInfo(e.FullPath).Length / 1048576)
        End Sub
    End Class
End Namespace
