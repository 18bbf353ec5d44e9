' Keeps the audio tracks of a movie, each tied to a language, and the shared list of languages
' that those tracks choose from. AudioCollection stamps its owning Movie onto each Audio passed to
' Add. LanguageList holds process-wide state that Load fills: a placeholder entry and the
' languages read from Language.xml, sorted by name. Load also restores the Standard and Original
' languages from the INI "DVD" section, and both setters write their code back to that section.
' Language orders itself by Name so that the list can be sorted.
Imports System.Collections, System.Xml, System.IO
Imports MultiMediaFile

Namespace Data

''' <summary>
''' One audio file of a movie together with its language and stream info; Movie is filled in when
''' the item goes through AudioCollection.Add.
''' </summary>
Public Class Audio
    Inherits ProjectViewItem

#Region "Member Variables"

#End Region

#Region "Properties"

    Private m_movie As Movie
    Public Property Movie() As Movie
        Get
            Return m_movie
        End Get
        Set(ByVal Value As Movie)
            m_movie = value
        End Set
    End Property

    Private m_fullpath As String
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
            ' Derived from FullPath each time, so for example "C:\dvd\track.ac3" gives
            ' "track.ac3".
            Return IO.Path.GetFileName(FullPath)
        End Get
    End Property

    Private m_language As Language
    Public Property Language() As Language
        Get
            Return m_language
        End Get
        Set(ByVal Value As Language)
            m_language = value
        End Set
    End Property

    Private m_infos As AudioInfo
    Public Property Infos() As AudioInfo
        Get
            Return m_infos
        End Get
        Set(ByVal Value As AudioInfo)
            m_infos = Value
        End Set
    End Property

    Public ReadOnly Property [ToString]() As String
        Get
            ' Reads Language.Code, so Language must be set before this is read; with code "de" and
            ' the path above the result is "de: track.ac3".
            Return String.Format("{0}: {1}", Language.Code, FileName)
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Leaves path, language and infos as Nothing, so callers must set FullPath and Language before
    ''' using FileName or ToString.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(ByVal FullPath As String, ByVal Language As Language)
        Me.FullPath = FullPath
        Me.Language = Language
    End Sub
End Class

''' <summary>
''' Typed list of Audio items that belong to one Movie, passed in at construction.
''' </summary>
Public Class AudioCollection
    Inherits CollectionBase

#Region "Member Variables"
    Private m_owner As Movie
#End Region

#Region "Properties"

    Default Public Property Item(ByVal Index As Integer) As Audio
        Set(ByVal value As Audio)
            List.Item(Index) = value
        End Set
        Get
            Return List.Item(Index)
        End Get
    End Property

#End Region

#Region "Functions"

    ''' <summary>
    ''' Sets the item's Movie to the owner before storing it and returns the new index from the
    ''' underlying list.
    ''' </summary>
    Public Function Add(ByVal Audio As Audio) As Integer
        Audio.Movie = m_owner
        Return List.Add(Audio)
    End Function

    Public Function IndexOf(ByVal Audio As Audio) As Integer
        Return List.IndexOf(Audio)
    End Function

    ''' <summary>
    ''' Unlike Add, Insert and the indexer setter store the item without changing its Movie.
    ''' </summary>
    Public Sub Insert(ByVal Index As Integer, ByVal Audio As Audio)
        List.Insert(Index, Audio)
    End Sub

    Public Sub Remove(ByVal Audio As Audio)
        List.Remove(Audio)
    End Sub

    Public Function Contains(ByVal Audio As Audio) As Boolean
        Return List.Contains(Audio)
    End Function

    Public Shadows Sub [Clear]()
        MyBase.Clear()
    End Sub

#End Region

    Public Sub New(ByVal Owner As Movie)
        m_owner = Owner
    End Sub

End Class

''' <summary>
''' Shared registry of languages; all members are Shared, so the list and the two chosen languages
''' are the same for the whole process.
''' </summary>
Public Class LanguageList

#Region "Member Variables"
    Private Shared m_standard As Language
    Private Shared m_original As Language

    ''' <summary>
    ''' Filled only by Load, which appends and never clears, so each further call adds another
    ''' placeholder and another copy of the XML languages.
    ''' </summary>
    Private Shared m_items As New ArrayList

#End Region

#Region "Properties"

    'Holt alle Sprachen
    Public Shared ReadOnly Property Items(ByVal Index As Short) As Language
        Get
            Return m_items.Item(Index)
        End Get
    End Property

    Public Shared ReadOnly Property Items() As ArrayList
        Get
            ' Returns the live list itself, so changes made through it are seen by every caller.
            Return m_items
        End Get
    End Property


    'Holt die Standard-Sprache
    Public Shared Property Standard() As Language
        Get
            Return m_standard
        End Get
        Set(ByVal value As Language)
            ' The code is persisted before the field is updated, so a Nothing value fails on
            ' value.Code and leaves the stored language unchanged.
            Settings.INI.Write("DVD", "Language", value.Code)
            m_standard = value
        End Set
    End Property

    'Holt die Library-Sprache
    Public Shared Property Original() As Language
        Get
            Return m_original
        End Get
        Set(ByVal Value As Language)
            Settings.INI.Write("DVD", "Original Language", Value.Code)
            m_original = Value
        End Set
    End Property

    'Holt eine Sprache
    Public Shared ReadOnly Property GetLanguageByCode(ByVal Code As String) As Language
        Get
            ' Linear search that returns the first item whose Code matches exactly, or Nothing
            ' when none does.
            For Each lang As Language In Items
                If lang.Code = Code Then Return lang
            Next

            Return Nothing
        End Get
    End Property

#End Region

#Region "Functions"

    'Läd alle Sprachen aus dem XML-File
    Public Shared Sub Load()
        Dim XMLDoc As New XmlDocument
        Dim node As XmlNode
        Dim Language As Language
        Dim Code As String
        Dim Name As String
        Dim standardCode As String
        Dim originalCode As String

        ' Added first so that Items(0S) is the placeholder while the defaults below are chosen.
        Items.Add(New Language("***keine Sprache***", String.Empty))

        standardCode = Settings.INI.Read("DVD", "Language", String.Empty)
        ' An empty setting means nothing was stored; the placeholder becomes the default, and its
        ' setter writes the placeholder's code back to the INI.
        If standardCode = String.Empty Then
            Standard = Items(0S)
            standardCode = Items(0S).Code
        End If

        originalCode = Settings.INI.Read("DVD", "Original Language", String.Empty)
        If originalCode = String.Empty Then
            Original = Items(0S)
            originalCode = Items(0S).Code
        End If

        ' When the file is missing, the list holds only the placeholder, and a stored non-empty
        ' code leaves Standard or Original at its previous value.
        If File.Exists(System.Windows.Forms.Application.StartupPath & "/Language.xml") Then
            XMLDoc.Load(System.Windows.Forms.Application.StartupPath & "/Language.xml")
            Dim XMLDocumentRoot As XmlElement = XMLDoc.DocumentElement

            For Each node In XMLDocumentRoot

                ' A node without a Name or Code attribute throws here, and the empty Catch skips
                ' that node while loading continues.
                Try
                    Name = node.Attributes("Name").InnerText
                    Code = node.Attributes("Code").InnerText

                    Language = New Language(Name, Code)

                    ' A match goes through the property setter, so the matched code is written
                    ' back to the INI again.
                    If Code = standardCode Then Standard = Language
                    If Code = originalCode Then Original = Language

                    Items.Add(Language)
                Catch ex As Exception
                End Try
            Next
        End If

        ' Sorts by Name through Language.CompareTo, so after Load the placeholder is no longer
        ' guaranteed to be at index 0.
        Items.Sort()
    End Sub

#End Region
End Class

Public Class Language
    Implements IComparable

#Region "Member Variables"

#End Region

#Region "Properties"

    Private m_name As String
    Public Property Name() As String
        Get
            Return m_name
        End Get
        Set(ByVal Value As String)
            m_name = Value
        End Set
    End Property

    Private m_code As String
    Public Property Code() As String
        Get
            Return m_code
        End Get
        Set(ByVal Value As String)
            m_code = Value
        End Set
    End Property

#End Region

#Region "Functions"

    ''' <summary>
    ''' Compares by Name using String.CompareTo; any argument that is not a Language counts as
    ''' equal, returning 0.
    ''' </summary>
    Public Overridable Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        If TypeOf obj Is Language Then
            Return Name.CompareTo(CType(obj, Language).Name)
        Else
            Return 0
        End If
    End Function

#End Region

    Public Sub New(ByVal Name As String, ByVal Code As String)
        Me.Name = Name
        Me.Code = Code
    End Sub

End Class

End Namespace
