' Starts the program either interactively or from the command line. Without arguments it loops:
' each OK from ProjectDialog runs a LogDialog until it closes and then shows the dialog again, and
' any other result ends the program. With arguments it switches to automatic mode and builds one
' Project holding one Movie from the flags. It then appends that project to the batch XML file, or
' creates the file and runs a LogDialog that saves and closes. The language list and settings are
' loaded before either path.
Imports Muxxi.Data
Imports Muxxi.OUTPUT
Imports Muxxi.UI

Public Class Main
#Region "Main-Routine"
    <STAThread()> Public Shared Sub Main(ByVal args As String())
        Threading.Thread.CurrentThread.Name = "UI-Thread"

        LanguageList.Load()
        Settings.Functions.Read()

        If args.Length = 0 Then
            While True
                Dim ProjectDialog As New ProjectDialog
                Select Case ProjectDialog.ShowDialog()
                    Case DialogResult.OK
                        LOG.LogDialog = New LogDialog()
                        Application.Run(LOG.LogDialog)
                    Case Else
                        Dispose()
                        Exit Sub
                End Select
            End While
        End If

        ' Automatic mode makes LOG echo its lines to the console as well.
        Settings.Automatical.Modus = True
        Dim Project As New Project()
        Dim Movie As New Movie
        Project.AddMovie(Movie)
        Dim Arg As String

        Console.WriteLine("Muxxi wurde mit foldenden Parametern gestartet:")
        For Each Arg In args
            Console.WriteLine(Arg)
        Next
        Console.WriteLine()

        Try
            ' Alle Argumente durchgehen
            Dim i As Integer
            ' Each flag that takes a value advances i itself, so the For step skips past that
            ' value, and unknown arguments are ignored. A flag given as the last argument makes
            ' args(i) throw, which the Catch reports before leaving.
            For i = 0 To args.Length - 1
                Select Case args(i)
                    Case "-i" ' Input-File
                        i += 1
                        Arg = args(i)
                        If args.Length = 0 Then : Continue For : End If
                        Movie.Video.FullPath = Arg
                        ' A False from GetVideoFile ends the run before any project is written.
                        If Not Functions.GetVideoFile(Movie) Then
                            Console.WriteLine("MPG-Dateien können nicht verarbeitet werden!")
                            Exit Sub
                        End If
                    Case "-o" ' Output.Folder
                        i += 1
                        Arg = args(i)
                        If args.Length = 0 Then : Continue For : End If
                        Settings.Output.Folder = Arg
                    Case "-chapter" ' Projekt-Dauer
                        i += 1
                        Arg = args(i)
                        ' An empty value or a following flag gives ChapterLength 0. Other text
                        ' goes through CShort, so a non-number such as "abc" throws into the
                        ' Catch.
                        If Arg.Length = 0 Or Arg.StartsWith("-") Then
                            Movie.ChapterLength = 0
                        Else
                            Movie.ChapterLength = CShort(Arg)
                        End If
                    Case "-out" ' Projekt_Type
                        i += 1
                        Arg = args(i)
                        ' Matching ignores case, e.g. "dvd" sets DVD, and an unknown value leaves
                        ' Project.Type unchanged.
                        Select Case Arg.ToUpper()
                            Case "ES" : Project.Type = ProjectType.ES
                            Case "MPG" : Project.Type = ProjectType.MPG
                            Case "DVD" : Project.Type = ProjectType.DVD
                            Case "VOB" : Project.Type = ProjectType.VOB
                        End Select
                    Case "-vsplit"
                        ' The value is optional, and only a number from 0 to 5 is consumed. For
                        ' example, "-vsplit 3" sets 3, while "-vsplit -o" sets -1 and leaves "-o"
                        ' for the next pass. As the last argument, the flag changes nothing.
                        If args.Length - 1 <> i Then
                            Dim split As String = args(i + 1)
                            If IsNumeric(split) AndAlso Val(split) >= 0 AndAlso Val(split) <= 5 Then
                                i += 1
                                Arg = args(i)
                                Movie.VSplit = CShort(Arg)
                            Else
                                Movie.VSplit = -1
                            End If
                        End If
                    Case "-asplit"
                        ' Same rule as -vsplit, applied to ASplit.
                        If args.Length - 1 <> i Then
                            Dim split As String = args(i + 1)
                            If IsNumeric(split) AndAlso Val(split) >= 0 AndAlso Val(split) <= 5 Then
                                i += 1
                                Arg = args(i)
                                Movie.ASplit = CShort(Arg)
                            Else
                                Movie.ASplit = -1
                            End If
                        End If
                End Select
            Next
        Catch ex As Exception
            System.Console.WriteLine("Es ist ein Fehler aufgetreten!")
            Console.WriteLine(ex.ToString())
            If LOG.LogDialog IsNot Nothing Then LOG.LogDialog.Complete()
            Exit Sub
        End Try

        Project.SetOutput(Movie)
        ' Projektname: "Titel yyyy-mm-dd". z.B.
        ' "Star Wars 2004-03-15"
        Project.Text = String.Format("{0} {1:yyyy-MM-dd}", Movie.Text, Now)

        ' An existing batch file gets the project appended at the end without opening a window.
        ' Otherwise a new file is written and a LogDialog set to SaveAndClose is run.
        If System.IO.File.Exists(Settings.Programm.XMLBatchFile) Then
            XMLBatchFile.AddProject(Project, Settings.Programm.XMLBatchFile, XMLBatchFile.Position.Last)
        Else
            XMLBatchFile.Save(Project, Settings.Programm.XMLBatchFile)
            LOG.LogDialog = New LogDialog()
            LOG.LogDialog.SaveAndClose = True
            Application.Run(LOG.LogDialog)
        End If
        Dispose()
    End Sub
    ''' <summary>
    ''' Frees only the ImageList filled by Images.Load; the shared bitmaps in Images stay alive.
    ''' </summary>
    Private Shared Sub Dispose()
        Images.List.Dispose()
    End Sub
#End Region
End Class
