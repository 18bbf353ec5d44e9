<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program keeps its settings, queue and log in shared fields and beside the exe, so the tests
''' run one after another.
''' </summary>
Module TestHelpers
    ''' <summary>
    ''' Runs Main as the program's start does, on a thread of its own (Main names its thread).
    ''' </summary>
    Sub RunMain(ByVal ParamArray Args() As String)
        BesideTheProgram()
        Dim Failure As Exception = Nothing
        Dim UI As New Threading.Thread(Sub()
                                           Try
                                               Muxxi.Main.Main(Args)
                                           Catch ex As Exception
                                               Failure = ex
                                           End Try
                                       End Sub)
        UI.SetApartmentState(Threading.ApartmentState.STA)
        UI.Start()
        UI.Join()
        If Failure IsNot Nothing Then Throw New Exception("Main failed", Failure)
    End Sub

    ''' <summary>
    ''' In the test host the program's folder (Application.StartupPath) is the host's; Language.xml
    ''' is put there as the build puts it beside Muxxi.exe.
    ''' </summary>
    Sub BesideTheProgram()
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Language.xml"), Path.Combine(Application.StartupPath, "Language.xml"), True)
    End Sub

    Function NewFolder() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "muxxi-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function
End Module

Module Program
    Private m_loaded As Boolean = False

    ''' <summary>
    ''' What Main does before its first window: the languages and the settings from Muxxi.ini.
    ''' </summary>
    Sub Load()
        If m_loaded Then Return
        BesideTheProgram()
        Muxxi.Data.LanguageList.Load()
        Muxxi.Settings.Functions.Read()
        m_loaded = True
    End Sub

    ''' <summary>
    ''' Queues the projects as ProjectDialog's Start does and runs the log window as Main does,
    ''' closing it when the queue is done. Returns the text of the log window.
    ''' </summary>
    Function RunQueue(ByVal ParamArray Projects() As Muxxi.Data.Project) As String
        Load()
        Muxxi.OUTPUT.XMLBatchFile.Save(New ArrayList(Projects), Muxxi.Settings.Programm.XMLBatchFile)
        Muxxi.OUTPUT.LOG.LogDialog = New Muxxi.UI.LogDialog()
        Muxxi.OUTPUT.LOG.LogDialog.SaveAndClose = True
        Dim Lines As New Text.StringBuilder
        AddHandler Muxxi.OUTPUT.LOG.LogDialog.FormClosed, Sub(sender, e)
                                                              For Each Item As ListViewItem In DirectCast(sender, Muxxi.UI.LogDialog).lstLog.Items
                                                                  Lines.AppendLine(Item.Text)
                                                              Next
                                                          End Sub
        Application.Run(Muxxi.OUTPUT.LOG.LogDialog)
        Return Lines.ToString
    End Function

    ''' <summary>
    ''' A project of one movie with its video and audio files, writing to Output.
    ''' </summary>
    Function NewProject(ByVal Type As Muxxi.Data.ProjectType, ByVal Output As String, ByVal Video As String, ByVal ParamArray Audios() As String) As Muxxi.Data.Project
        Load()
        Dim Project As New Muxxi.Data.Project()
        Project.Type = Type
        Project.OutputPath = Output
        Dim Movie As New Muxxi.Data.Movie()
        Movie.SetVideoFile = Video
        Movie.InputType = Muxxi.Data.InputType.ES
        For Each Audio As String In Audios
            Movie.AddAudio(New Muxxi.Data.Audio(Audio, Muxxi.Data.LanguageList.Standard))
        Next
        Project.AddMovie(Movie)
        Return Project
    End Function
End Module
