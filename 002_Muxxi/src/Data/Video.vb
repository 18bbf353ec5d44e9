' Holds one video input of a Movie: its owning movie, its full path with file and folder names
' worked out from that path on each read, and a VideoInfo that is set from outside. Nothing here
' opens or reads the file itself.
Namespace Data
Public Class Video
    Inherits ProjectViewItem

#Region "Member Variables"
    Private m_movie As Movie
    Private m_fullpath As String
    Private m_infos As MultiMediaFile.VideoInfo
#End Region
#Region "Constructers & Destructors"
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal Owner As Movie)
        MyBase.New()
        m_movie = Owner
    End Sub
#End Region
#Region "Public Propertys"
    Public Property Movie() As Movie
        Get
            Return m_movie
        End Get
        Set(ByVal Value As Movie)
            m_movie = Value
        End Set
    End Property

    Public Property FullPath() As String
        Get
            Return m_fullpath
        End Get
        Set(ByVal Value As String)
            m_fullpath = Value
        End Set
    End Property

    Public ReadOnly Property FileName() As String
        Get
            Return System.IO.Path.GetFileName(m_fullpath)
        End Get
    End Property

    ''' <summary>
    ''' A new FileInfo is built from m_fullpath on each read, so a path that is still Nothing throws
    ''' here, while FileName simply returns Nothing for it.
    ''' </summary>
    Public ReadOnly Property DirectoryName() As String
        Get
            Dim File As New System.IO.FileInfo(m_fullpath)
            Return File.DirectoryName
        End Get
    End Property

    Public Property Infos() As MultiMediaFile.VideoInfo
        Get
            Return m_infos
        End Get
        Set(ByVal Value As MultiMediaFile.VideoInfo)
            m_infos = Value
        End Set
    End Property
#End Region
End Class
End Namespace
