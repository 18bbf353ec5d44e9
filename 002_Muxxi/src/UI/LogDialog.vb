Imports Muxxi.Data
Imports Muxxi.OUTPUT

Namespace UI
''' <summary>
''' Works off the projects queued in Settings.Programm.XMLBatchFile, one after another, until the
''' queue is empty. Each line written is shown with its icon and goes into LOG.Out.
''' </summary>
Public Class LogDialog
    Private m_status As ProcessStatusEnum = ProcessStatusEnum.Waiting
    Private m_complete As Boolean = False
    ''' <summary>
    ''' Command line mode: the window closes itself when the queue is done.
    ''' </summary>
    Public SaveAndClose As Boolean = False

    Public Sub New()
        InitializeComponent()
        Icon = Images.Muxxi
        Text = String.Format("{0} - LOG", Settings.Programm.Name)
        lstLog.SmallImageList = Images.List
        If Settings.LOG.MinimizeLOG Then WindowState = FormWindowState.Minimized
    End Sub

    Public Property Status() As ProcessStatusEnum
        Get
            Return m_status
        End Get
        Set(ByVal Value As ProcessStatusEnum)
            m_status = Value
        End Set
    End Property

    Public Property ProgressMax() As Integer
        Get
            Return prgProgress.Maximum
        End Get
        Set(ByVal Value As Integer)
            prgProgress.Maximum = Math.Max(Value, 1)
        End Set
    End Property

    ''' <summary>
    ''' The sizes that drive the bar are estimates, so a value past the maximum fills it.
    ''' </summary>
    Public Property ProgressValue() As Integer
        Get
            Return prgProgress.Value
        End Get
        Set(ByVal Value As Integer)
            prgProgress.Value = Math.Max(0, Math.Min(Value, prgProgress.Maximum))
        End Set
    End Property

    Public Sub Write(ByVal Text As String, ByVal Icon As Images.Icon)
        lstLog.Items.Add(Text, Icon).EnsureVisible()
        If LOG.Out IsNot Nothing Then LOG.Out.WriteLine(Text)
    End Sub

    Public Sub EmptyLine()
        Write(String.Empty, Images.Icon.None)
    End Sub

    Private Sub LogDialog_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' The queue is read again after each project, so projects that a second start appended
        ' meanwhile are picked up. Saving the emptied list deletes the file.
        Dim Projects As ArrayList = XMLBatchFile.Load(Settings.Programm.XMLBatchFile)
        While Projects.Count > 0
            Status = ProcessStatusEnum.Ok
            Try
                CType(Projects(0), Project).Muxx()
            Catch ex As Exception
                LOG.WriteLine(ex.Message, Images.Icon.Error)
                Status = ProcessStatusEnum.Error
            End Try
            LOG.WriteLine(String.Format("Projekt beendet: {0}", Status), IIf(Status = ProcessStatusEnum.Ok, Images.Icon.Complete, Images.Icon.Error))
            LOG.EmptyLine()
            CloseLogFiles()
            Projects = XMLBatchFile.Load(Settings.Programm.XMLBatchFile)
            If Projects.Count > 0 Then Projects.RemoveAt(0)
            XMLBatchFile.Save(Projects, Settings.Programm.XMLBatchFile)
        End While
        Complete()
    End Sub

    Private Sub CloseLogFiles()
        If LOG.Out IsNot Nothing Then LOG.Out.Close()
        LOG.Out = Nothing
        If ProjectProcessing.Out IsNot Nothing Then ProjectProcessing.Out.Close()
        ProjectProcessing.Out = Nothing
    End Sub

    Public Sub Complete()
        m_complete = True
        CloseLogFiles()
        lblStatus.Text = "Verarbeitung abgeschlossen"
        btnAbort.Enabled = False
        btnClose.Enabled = True
        If SaveAndClose OrElse Settings.LOG.SaveAndCloseLOG Then Close()
    End Sub

    Private Sub btnAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbort.Click
        Status = ProcessStatusEnum.Abort
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' While the queue runs, closing the window aborts the running project instead.
    ''' </summary>
    Private Sub LogDialog_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Not m_complete Then
            Status = ProcessStatusEnum.Abort
            e.Cancel = True
        End If
    End Sub
End Class
End Namespace
