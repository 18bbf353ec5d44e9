' Models one movie in a project as a video file plus a collection of audio streams, together with
' a typed collection that binds movies to their owning project. Setting a path through
' SetVideoFile also fixes the input folder and display name. GetAudioStreams can then scan the log
' file and the video's folder to attach matching AC3 and MP2 files, so Video needs a path before
' that call. GetMovieSize reads the sizes of those same files from disk. IsMouseDown hit-tests the
' item's drawn bounds and toggles its expanded state.
Namespace Data
#Region " Movie "
    Public Class Movie
        Inherits ProjectViewItem

#Region " Members "

        Private m_project As Project
        Private m_text As String
        Private m_inputfolder As String
        Private m_DVDText As String
        Private m_jacklog As String
        Private m_video As Video
        Private m_audios As AudioCollection


#End Region

#Region " FilmControl "
        ''' <summary>
        ''' These defaults are copied from the current settings when the movie is created, so later
        ''' changes to Settings do not reach an existing movie.
        ''' </summary>
        Public FilmLength As Int16 = Settings.DVD.FilmLength
        Public ChapterLength As Int16 = Settings.DVD.ChapterLength
        Public ChapterDialog As String = String.Empty
#End Region


#Region " IDD-Generator "
        Public GenerateIDD As Boolean = Settings.Udrec.GenerateIDD
        Public VSplit As Int16 = Settings.Udrec.VSplit
        Public ASplit As Int16 = Settings.Udrec.ASplit
#End Region

        Public InputType As InputType

#Region " MovieProperty "

#Region " Project "
        Public Property Project() As Project
            Get
                Return Me.m_project
            End Get
            Set(ByVal Value As Project)
                Me.m_project = Value
            End Set
        End Property
#End Region

#Region " Text "
        Public Property Text() As String
            Get
                Return Me.m_text
            End Get
            Set(ByVal Value As String)
                Me.m_text = Value
            End Set
        End Property
#End Region

#Region " InputFolder "
        Public Property InputFolder() As String
            Get
                Return Me.m_inputfolder
            End Get
            Set(ByVal Value As String)
                Me.m_inputfolder = Value
            End Set
        End Property
#End Region

#Region " DVD-Text "
        Public Property DVDText() As String
            Get
                Return Me.m_DVDText
            End Get
            Set(ByVal Value As String)
                Me.m_DVDText = Value
            End Set
        End Property
#End Region

#Region " Jacklog "
        Public Property JackLog() As String
            Get
                Return Me.m_jacklog
            End Get
            Set(ByVal Value As String)
                Me.m_jacklog = Value
            End Set
        End Property
#End Region

#Region " Video "
        Public Property Video() As Video
            Get
                Return Me.m_video
            End Get
            Set(ByVal Value As Video)
                Me.m_video = Value
            End Set
        End Property

        ''' <summary>
        ''' Video must already exist, which the constructor ensures. The path is assigned first
        ''' because GetBaseName reads Video.FullPath. IO.FileInfo throws on an empty or malformed
        ''' path.
        ''' </summary>
        Public WriteOnly Property SetVideoFile() As String
            Set(ByVal Value As String)
                Video.FullPath = Value
                InputFolder = New IO.FileInfo(Value).DirectoryName
                Text = GetBaseName()
            End Set
        End Property
#End Region

#Region " OnlyVideo "
        Public ReadOnly Property OnlyVideo() As Boolean
            Get
                If Audios.Count = 0 Then Return True
                Return False
            End Get
        End Property
#End Region

#Region " Audios "
        Public ReadOnly Property Audios() As AudioCollection
            Get
                Return Me.m_audios
            End Get
        End Property

        Public Sub AddAudio(ByVal AudioStream As Audio)
            Audios.Add(AudioStream)
        End Sub


#End Region

#Region " MovieSize "

        ''' <summary>
        ''' Sums the video and audio file sizes in whole mebibytes, rounding each file on its own.
        ''' For example, 1.4 MiB plus 1.4 MiB gives 1 + 1 = 2, not 3. Convert.ToInt16 rounds half to
        ''' even and throws OverflowException above 32767, and FileInfo.Length throws if a file is
        ''' missing.
        ''' </summary>
        Public ReadOnly Property GetMovieSize() As Int16
            Get
                Dim Audio As Audio
                Dim MovieSize As Int16
                MovieSize = Convert.ToInt16(New IO.FileInfo(Me.Video.FullPath).Length / (1024 ^ 2))
                For Each Audio In Audios
                    MovieSize += Convert.ToInt16(New IO.FileInfo(Audio.FullPath).Length / (1024 ^ 2))
                Next
                Return MovieSize
            End Get
        End Property
#End Region

#End Region

#Region " MovieConstruct "

        ''' <summary>
        ''' Video and the audio collection are created with this movie as owner, so SetVideoFile and
        ''' Audios can be used right after construction.
        ''' </summary>
        Public Sub New()
            Me.m_audios = New AudioCollection(Me)
            Me.m_video = New Video(Me)
            Me.Text = "Neuer Film"
        End Sub

#End Region

#Region " MovieFunctions "

        ''' <summary>
        ''' Cuts the file name at the first "-1_". InStr is 1-based and returns 0 when the text is
        ''' absent, in which case the whole name is kept. Example: "Film-1_0" gives Index 5 and the
        ''' result "Film".
        ''' </summary>
        Private Function GetBaseName() As String
            Dim Name As String = IO.Path.GetFileNameWithoutExtension(Video.FullPath)
            Dim Index As Int16 = Convert.ToInt16(InStr(Name, "-1_"))
            If Index = 0 Then Return Name
            Return Mid(Name, 1, Index - 1)
        End Function

        ''' <summary>
        ''' Collects audio files in two stages. First an optional log read builds Flag; then a file
        ''' search in Folder produces candidates that are filtered by
        ''' Settings.Automatical.ProcessAudio and Flag. Found files are appended through AddAudio,
        ''' and existing entries are kept.
        ''' </summary>
        Public Sub GetAudioStreams(ByVal Folder As String)
            Dim DirInfo As New IO.DirectoryInfo(Folder)
            ' Flag starts at zero and stays zero when no log is read, which sends the MP2
            ' selection below into its Case Else branch.
            Dim Flag As Settings.Automatical.Recorded
            OUTPUT.LOG.WriteLine("Ermittle zu verwendende Audio-Dateien...", Images.Icon.Info)

            If String.IsNullOrEmpty(JackLog) Then
                OUTPUT.LOG.WriteLine("Keine 'Jack The Grabber' LOG-Datei gefunden", Images.Icon.Error)
                OUTPUT.LOG.WriteLine("Standard Einstellungen werden verwendet", Images.Icon.None)
            Else
                OUTPUT.LOG.WriteLine("Versuche 'Jack The Grabber' LOG-Datei zu öffnen", Images.Icon.Info)
                Dim sr As IO.StreamReader = Nothing
                Try
                    sr = New IO.StreamReader(JackLog, System.Text.Encoding.Default)
                    Dim sL As String, i As Int16
                    While sr.Peek > -1
                        sL = sr.ReadLine
                        ' Only the first line containing ": Audio1: " is used. That line and the
                        ' next two are checked, and then the loop stops.
                        If sL Like "*: Audio1: *" Then
                            For i = 1 To 3
                                ' The text from column 20 onward is parsed as a number, and zero
                                ' skips the slot. Otherwise the last hex digit picks the type: 17
                                ' is hex 11, digit 1, Original MP2, while 3 gives AC3. A
                                ' non-numeric value throws and lands in the Catch.
                                If Convert.ToInt16(Mid(sL, 20)) <> 0 Then
                                    Dim AudioType As String = Right(Hex(Mid(sL, 20)), 1)
                                    Select Case AudioType
                                        Case 0
                                            OUTPUT.LOG.WriteLine("Standard MP2-Audio wurde aufgenommen", Images.Icon.Audio)
                                            ' Flag is summed rather than combined bitwise, so the
                                            ' same type found twice adds its value twice.
                                            Flag += Settings.Automatical.Recorded.Standard
                                        Case 1
                                            OUTPUT.LOG.WriteLine("Original MP2-Audio wurde aufgenommen", Images.Icon.Audio)
                                            Flag += Settings.Automatical.Recorded.Original
                                        Case 3
                                            OUTPUT.LOG.WriteLine("Standard AC3-Audio wurde aufgenommen", Images.Icon.Audio)
                                            Flag += Settings.Automatical.Recorded.AC3
                                        Case Else
                                            OUTPUT.LOG.WriteLine("Original MP2-Audio wurde aufgenommen", Images.Icon.Audio)
                                            Flag += Settings.Automatical.Recorded.Standard
                                    End Select
                                End If
                                sL = sr.ReadLine
                            Next
                            Exit While
                        End If
                    End While
                    sr.Close()
                Catch
                    If sr IsNot Nothing Then sr.Close()
                    OUTPUT.LOG.WriteLine("LOG-Datei konnte nicht verarbeitet werden", Images.Icon.Error)
                    OUTPUT.LOG.WriteLine("Standard Einstellungen werden verwendet", Images.Icon.None)
                End Try
            End If

            Dim Audio As String
            Dim Name As String = IO.Path.GetFileNameWithoutExtension(Video.FullPath)
            Dim SearchString As String
            ' Builds a wildcard pattern by replacing the tail of the video name. With "Film-1_0",
            ' AC3Jack gives "Film-1??", MP2 gives "Film??_0", and other types give "Film-1*". A
            ' name shorter than the removed tail makes Left throw.
            Select Case Me.InputType
                Case InputType.AC3Jack
                    SearchString = Left(Name, Name.Length - 2) & "??"
                Case InputType.MP2
                    SearchString = Left(Name, Name.Length - 4) & "??_0"
                Case Else
                    SearchString = Left(Name, Name.Length - 2) & "*"
            End Select
            OUTPUT.LOG.WriteLine("Es wird nach folgendem String in Audio-Dateien gesucht:", Images.Icon.Info)
            OUTPUT.LOG.WriteLine(SearchString, Images.Icon.None)
            Dim Files As String() = Functions.GetFiles(DirInfo, SearchString & ".ac3")
            OUTPUT.LOG.WriteLine("Anzahl der gefundenen AC3 Dateien: " & Files.Length, Images.Icon.Input)
            Dim fOverride As Boolean = False
            ' ProcessAudio is tested like a bit set. Values with 4 set (4 to 7) load AC3, values
            ' with 2 set load the Original MP2, and values with 1 set load the Standard MP2.
            ' fOverride records whether any AC3 file was added.
            Select Case Settings.Automatical.ProcessAudio
                Case 4, 5, 6, 7
                    For Each Audio In Files
                        AddAudio(New Audio(Audio, LanguageList.Standard))
                        fOverride = True
                    Next
            End Select           'Laden der AC3-Dateien
            Files = Functions.GetFiles(DirInfo, SearchString & ".mp2")
            OUTPUT.LOG.WriteLine("Anzahl der gefundenen MP2 Dateien: " & Files.Length, Images.Icon.Input)
            OUTPUT.LOG.EmptyLine()
            'Laden der MP2-Dateien
            Select Case Flag
                Case 2, 6
                    Select Case Files.Length
                        Case 1
                            Select Case Settings.Automatical.ProcessAudio
                                Case 2, 3, 6, 7
                                    AddAudio(New Audio(Files(0), LanguageList.Original))
                            End Select

                    End Select
                Case Else
                    Select Case Files.Length - 1
                        Case 0
                            Select Case Settings.Automatical.ProcessAudio
                                Case 5, 7
                                    ' This equals Not (ReplaceMP2 And fOverride): the Standard MP2
                                    ' is dropped only when replacement is enabled and an AC3 file
                                    ' was actually loaded.
                                    If Not Settings.Automatical.ReplaceMP2 OrElse (Settings.Automatical.ReplaceMP2 AndAlso Not fOverride) Then
                                        AddAudio(New Audio(Files(0), LanguageList.Standard))
                                    End If
                                Case 1, 3
                                    AddAudio(New Audio(Files(0), LanguageList.Standard))
                            End Select
                        Case 1
                            Select Case Settings.Automatical.ProcessAudio
                                Case 5, 7
                                    If Not Settings.Automatical.ReplaceMP2 OrElse (Settings.Automatical.ReplaceMP2 AndAlso Not fOverride) Then
                                        AddAudio(New Audio(Files(0), LanguageList.Standard))
                                    End If
                                Case 1, 3
                                    AddAudio(New Audio(Files(0), LanguageList.Standard))
                            End Select
                            Select Case Settings.Automatical.ProcessAudio
                                Case 2, 3, 6, 7
                                    AddAudio(New Audio(Files(1), LanguageList.Original))
                            End Select
                    End Select

            End Select
        End Sub

#End Region

#Region " Mouse Interaction "

        Public Extended As Boolean = True

        ''' <summary>
        ''' Hit-tests the click against Bounds, with the edges counted as inside. A hit in the
        ''' leftmost 16 pixels also flips Extended, so this getter changes state and each such call
        ''' toggles it again.
        ''' </summary>
        Public ReadOnly Property IsMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean
            Get
                If e.X >= Me.Bounds.X AndAlso e.X <= Me.Bounds.X + Me.Bounds.Width Then
                    If e.Y >= Me.Bounds.Y AndAlso e.Y <= Me.Bounds.Y + Me.Bounds.Height Then
                        If e.X <= Me.Bounds.X + 16 Then
                            Extended = Not Extended
                        End If
                        Return True
                    End If
                End If
                Return False
            End Get
        End Property

#End Region

    End Class
#End Region

#Region " MovieCollection "
    ''' <summary>
    ''' Typed wrapper over CollectionBase that holds the movies of one project.
    ''' </summary>
    Public Class MovieCollection
        Inherits CollectionBase

        Private m_owner As Project

        Public Sub New(ByVal Owner As Project)
            Me.m_owner = Owner
        End Sub

        Public Shadows Sub Clear()
            MyBase.Clear()
        End Sub

        Default Public Property Item(ByVal Index As Integer) As Movie
            Get
                Return CType(List(Index), Movie)
            End Get
            Set(ByVal Value As Movie)
                List(Index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Only Add stamps the owning project on the movie. Insert and the indexer setter store the
        ''' movie unchanged, leaving its Project as it was.
        ''' </summary>
        Public Function Add(ByVal Movie As Movie) As Integer
            Movie.Project = m_owner
            Return (List.Add(Movie))
        End Function

        Public Function IndexOf(ByVal Movie As Movie) As Integer
            Return (List.IndexOf(Movie))
        End Function

        Public Sub Insert(ByVal Index As Integer, ByVal Movie As Movie)
            List.Insert(Index, Movie)
        End Sub

        Public Sub Remove(ByVal Movie As Movie)
            List.Remove(Movie)
        End Sub

        Public Function Contains(ByVal Movie As Movie) As Boolean
            Return List.Contains(Movie)
        End Function

    End Class
#End Region

End Namespace
