' Saves projects with their movies and audio tracks to an XML batch file and reads them back into
' Data objects. Save writes one Project element per project whose first movie has a video path,
' and deletes the file if none was written, which Load then reads as an empty list. AddProjects
' loads the existing file, merges the new projects before or after its content, and rewrites the
' whole file through Save.
Namespace OUTPUT
Public Class XMLBatchFile
	Public Enum Position
		First
		Last
	End Enum

	Public Shared Sub Save(ByVal Projects As ArrayList, ByVal XMLFile As String)
		Dim Writer As New System.Xml.XmlTextWriter(XMLFile, System.Text.Encoding.Default)
		Dim i As Short = 0S
		With Writer
			.Formatting = Xml.Formatting.Indented
			.Indentation = 4

			.WriteStartDocument()
			.WriteStartElement("Muxxi")
			.WriteAttributeString("Type", "Projects")
			.WriteAttributeString("Version", Settings.Programm.Name)

			.WriteStartElement("Projects")
			Dim CurProject As Data.Project
			Dim CurMovie As Data.Movie
			Dim CurAudio As Data.Audio
			For Each CurProject In Projects
				' Projects whose first movie has no video are left out; each project needs at
				' least one movie, since Movies(0) is read.
				If CurProject.Movies(0).Video.FullPath <> String.Empty Then
					.WriteStartElement("Project")
					.WriteElementString("Text", CurProject.Text)
					.WriteElementString("Output", CurProject.OutputPath)
					.WriteElementString("Type", CurProject.Type)
					' Flags are written through implicit string conversion as True or False, which
					' CBool in Load reads back.
					.WriteElementString("KeepDVDStructure", CurProject.KeepDVDStructure)
					.WriteElementString("CreateDVDMenu", CurProject.CreateDVDMenu)

               .WriteStartElement("Movies")
               For Each CurMovie In CurProject.Movies
                  .WriteStartElement("Movie")
                  .WriteElementString("Text", CurMovie.Text)
                  ' An empty DVDText is saved as the movie's Text.
                  If CurMovie.DVDText = "" Then
                     .WriteElementString("DVDText", CurMovie.Text)
                  Else
                     .WriteElementString("DVDText", CurMovie.DVDText)
                  End If
                  .WriteElementString("InputFolder", CurMovie.InputFolder)
                  .WriteElementString("InputType", CurMovie.InputType)
                  .WriteElementString("Video", CurMovie.Video.FullPath)
                  .WriteElementString("FilmLength", CurMovie.FilmLength)
                  .WriteElementString("ChapterLength", CurMovie.ChapterLength)
                  .WriteElementString("ChapterDialog", CurMovie.ChapterDialog)
                  .WriteElementString("GenerateIDD", CurMovie.GenerateIDD)
                  .WriteElementString("VSplit", CurMovie.VSplit)
                  .WriteElementString("ASplit", CurMovie.ASplit)

                  .WriteStartElement("Audios")
                  For Each CurAudio In CurMovie.Audios
                     .WriteStartElement("Audio")
                     .WriteElementString("FullPath", CurAudio.FullPath)
                     .WriteElementString("Language", CurAudio.Language.Code)
                     .WriteEndElement()
                  Next
                  .WriteEndElement()
                  .WriteEndElement()
               Next
               .WriteEndElement()
					.WriteEndElement()
					i += 1S
				End If
			Next
			.WriteEndElement()

			.WriteEndDocument()

			.Close()
		End With
		' i counts the projects written; a file with none is deleted after closing, and Load
		' treats the missing file as an empty list.
		If i = 0 Then
			IO.File.Delete(XMLFile)
		End If
	End Sub

	Public Shared Sub Save(ByVal Project As Data.Project, ByVal XMLFile As String)
		Dim Projects As New ArrayList

		Projects.Add(Project)
		Save(Projects, XMLFile)
	End Sub

   Public Shared Function Load(ByVal XMLFile As String) As ArrayList
      If Not IO.File.Exists(XMLFile) Then Return New ArrayList()

      Dim Reader As New Xml.XmlDocument
      Load = New ArrayList

      Reader.Load(XMLFile)
      ' Child nodes of Projects are taken as projects in document order; the project-level
      ' elements are read without error handling, so a missing one throws.
      Dim Projects As Xml.XmlNode = Reader.DocumentElement().Item("Projects")
      Dim CurProject As Xml.XmlNode
      Dim CurMovies As Xml.XmlNode
      Dim CurMovie As Xml.XmlNode
      Dim CurAudios As Xml.XmlNode
      Dim CurAudio As Xml.XmlNode
      Dim Projekt As Data.Project
      Dim Movie As Data.Movie
      Dim Audio As Data.Audio
      For Each CurProject In Projects
         Projekt = New Data.Project
         Projekt.Text = CurProject.Item("Text").InnerText
         Projekt.OutputPath = CurProject.Item("Output").InnerText
         Projekt.Type = CInt(CurProject.Item("Type").InnerText)
			Projekt.KeepDVDStructure = CBool(CurProject.Item("KeepDVDStructure").InnerText)
			Projekt.CreateDVDMenu = CBool(CurProject.Item("CreateDVDMenu").InnerText)
         CurMovies = CurProject.Item("Movies")
         For Each CurMovie In CurMovies
            Movie = New Data.Movie
            Movie.Text = CurMovie.Item("Text").InnerText
            ' From here on, for the rest of Load including later projects, a failing statement is
            ' skipped and the next one runs, so missing or malformed movie fields keep their
            ' defaults.
            On Error Resume Next
            Movie.DVDText = CurMovie.Item("DVDText").InnerText
            Movie.InputFolder = CurMovie.Item("InputFolder").InnerText
            Movie.InputType = CInt(CurMovie.Item("InputType").InnerText)
            Movie.Video.FullPath = CurMovie.Item("Video").InnerText
            Movie.FilmLength = CurMovie.Item("FilmLength").InnerText
            Movie.ChapterLength = CurMovie.Item("ChapterLength").InnerText
            Movie.ChapterDialog = CurMovie.Item("ChapterDialog").InnerText
            Movie.GenerateIDD = CBool(CurMovie.Item("GenerateIDD").InnerText)
            Movie.VSplit = CurMovie.Item("VSplit").InnerText
            Movie.ASplit = CurMovie.Item("ASplit").InnerText

            CurAudios = CurMovie.Item("Audios")
            For Each CurAudio In CurAudios
               ' Reset before each construction: if the constructor fails under Resume Next, Audio
               ' stays Nothing and is not added, instead of the previous track being added again.
               Audio = Nothing
               Audio = New Data.Audio(CurAudio.Item("FullPath").InnerText, Data.LanguageList.GetLanguageByCode(CurAudio.Item("Language").InnerText))
               If Audio IsNot Nothing Then Movie.AddAudio(Audio)
            Next
            Projekt.AddMovie(Movie)
         Next
         Load.Add(Projekt)
      Next
   End Function

   Public Shared Sub AddProject(ByVal Project As Data.Project, ByVal XMLFile As String, ByVal Position As Position)
      Dim Projects As New ArrayList

      Projects.Add(Project)
      AddProjects(Projects, XMLFile, Position)
   End Sub

   ''' <summary>
   ''' Position.First appends the existing projects to the caller's own list and saves that list, so
   ''' the caller's list is changed; Last appends the new ones after the loaded list. Both rewrite
   ''' the whole file, and Save again drops projects without a first video.
   ''' </summary>
   Public Shared Sub AddProjects(ByVal Projects As ArrayList, ByVal XMLFile As String, ByVal Position As Position)
      Dim NewProjects As ArrayList = Load(XMLFile)

      Select Case Position
         Case Position.First
            Projects.AddRange(NewProjects)
            Save(Projects, XMLFile)
         Case Position.Last
            NewProjects.AddRange(Projects)
            Save(NewProjects, XMLFile)
      End Select
   End Sub
End Class
End Namespace
