' Describes DVD menus and the buttons placed on them. A Menu built with a name and title starts
' with an empty button list and takes its normal, highlight and selected colors from
' Settings.DVDMenu. A menu built with no arguments has no button list and default colors. Buttons
' share a base class that stores a name, a link target, position, size and three alpha values;
' TextButton and PictureButton add their content. MenuCollection stamps its owning Project onto
' each Menu passed to Add, in the same way AudioCollection does for movies.
Imports System.Collections
Imports System.Drawing

Namespace Data

''' <summary>
''' One DVD menu of a project, holding its title, background file, three state colors and the
''' buttons placed on it.
''' </summary>
Public Class Menu
    Inherits ProjectViewItem

#Region "Member Variables"
    Private m_project As Project

    ''' <summary>
    ''' These two fields are public as well as wrapped by HighlightColor and SelectedColor, so
    ''' writes through either path change the same value.
    ''' </summary>
    Public m_highlightcolor As Drawing.Color
    Public m_selectedcolor As Drawing.Color

    ''' <summary>
    ''' Holds MenuButtonBase items and is created only by Initialize.
    ''' </summary>
    Private m_buttons As ArrayList

#End Region

#Region "Properties"

    Public Property Project() As Project
        Get
            Return m_project
        End Get
        Set(ByVal Value As Project)
            m_project = value
        End Set
    End Property

    Private m_name As String
    Public Property Name() As String
        Get
            Return m_name
        End Get
        Set(ByVal value As String)
            m_name = value
        End Set
    End Property

    Private m_title As String
    Public Property Title() As String
        Get
            Return m_title
        End Get
        Set(ByVal value As String)
            m_title = value
        End Set
    End Property

    Private m_backgroundfile As String
    Public Property BackgroundFile() As String
        Get
            Return m_backgroundfile
        End Get
        Set(ByVal value As String)
            m_backgroundfile = value
        End Set
    End Property

    Private m_normalcolor As Drawing.Color
    Public Property NormalColor() As Drawing.Color
        Get
            Return m_normalcolor
        End Get
        Set(ByVal value As Drawing.Color)
            m_normalcolor = value
        End Set
    End Property

    Public Property HighlightColor() As Drawing.Color
        Get
            Return m_highlightcolor
        End Get
        Set(ByVal value As Drawing.Color)
            m_highlightcolor = value
        End Set
    End Property

    Public Property SelectedColor() As Drawing.Color
        Get
            Return m_selectedcolor
        End Get
        Set(ByVal value As Drawing.Color)
            m_selectedcolor = value
        End Set
    End Property

    Public ReadOnly Property Buttons(ByVal Index As Integer) As MenuButtonBase
        Get
            ' Casts the stored object to MenuButtonBase on return, so an item of another type
            ' added through Buttons() fails here.
            Return m_buttons.Item(Index)
        End Get
    End Property

    Public ReadOnly Property Buttons() As ArrayList
        Get
            Return m_buttons
        End Get
    End Property

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Skips Initialize, so Buttons() returns Nothing and all three colors stay at their default
    ''' Color value until they are set.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal Name As String, ByVal Title As String)
        ' Runs first so the button list and the colors from Settings exist before the name and
        ' title are stored.
        Initialize()

        m_name = Name
        m_title = Title
    End Sub

    Private Sub Initialize()
        m_buttons = New ArrayList

        m_normalcolor = Settings.DVDMenu.NormalColor
        m_selectedcolor = Settings.DVDMenu.SelectColor
        m_highlightcolor = Settings.DVDMenu.HighlightColor
    End Sub

#End Region

End Class

''' <summary>
''' Shared state for every menu button; the two subclasses add only their text or image on top of
''' it.
''' </summary>
Public MustInherit Class MenuButtonBase


#Region "Properties"

    Private m_name As String
    Public Property Name() As String
        Get
            Return m_name
        End Get
        Set(ByVal Value As String)
            m_name = value
        End Set
    End Property

    Private m_linkto As String
    Public Property LinkTo() As String
        Get
            Return m_linkto
        End Get
        Set(ByVal Value As String)
            m_linkto = value
        End Set
    End Property

    Private m_width As Integer
    Public Property Width() As Integer
        Get
            Return m_width
        End Get
        Set(ByVal Value As Integer)
            m_width = value
        End Set
    End Property

    Private m_height As Integer
    Public Property Height() As Integer
        Get
            Return m_height
        End Get
        Set(ByVal Value As Integer)
            m_height = value
        End Set
    End Property

    Public Property Size() As Size
        Get
            ' Builds a new Size from Width and Height on each read, so changing the returned value
            ' does not resize the button; assign Size or Width/Height instead.
            Return New Size(Width, Height)
        End Get
        Set(ByVal Value As Size)
            ' Splits the Size into the two fields; for example, a Size of 120 by 40 sets Width 120
            ' and Height 40.
            Width = Value.Width
            Height = Value.Height
        End Set
    End Property

    Private m_x As Integer
    Public Property X() As Integer
        Get
            Return m_x
        End Get
        Set(ByVal Value As Integer)
            m_x = value
        End Set
    End Property

    Private m_y As Integer
    Public Property Y() As Integer
        Get
            Return m_y
        End Get
        Set(ByVal Value As Integer)
            m_y = value
        End Set
    End Property

    Public Property Location() As Drawing.Point
        Get
            ' Returns a new Point each time, so a change to the returned Point is not stored back
            ' on the button.
            Return New Drawing.Point(X, Y)
        End Get
        Set(ByVal Value As Drawing.Point)
            ' Setting Location to (10, 20) sets X to 10 and Y to 20.
            X = Value.X
            Y = Value.Y
        End Set
    End Property


    Private m_alphanormal As Byte
    Public Property AlphaNormal() As Byte
        Get
            Return m_alphanormal
        End Get
        Set(ByVal value As Byte)
            m_alphanormal = value
        End Set
    End Property

    Private m_alphahighlight As Byte
    Public Property AlphaHighlight() As Byte
        Get
            Return m_alphahighlight
        End Get
        Set(ByVal value As Byte)
            m_alphahighlight = value
        End Set
    End Property

    Private m_alphaselected As Byte
    Public Property AlphaSelected() As Byte
        Get
            Return m_alphaselected
        End Get
        Set(ByVal Value As Byte)
            m_alphaselected = value
        End Set
    End Property

#End Region

    Public Sub New(ByVal Name As String)
        ' Sets all three alpha values to 255 before the name is stored, so each button starts at
        ' the largest Byte value for every state.
        Initialize()
        Me.Name = Name
    End Sub

    Private Sub Initialize()

        ' 255 is the top of the Byte range; the setters accept any value from 0 to 255.
        AlphaNormal = 255
        AlphaHighlight = 255
        AlphaSelected = 255
    End Sub

End Class

Public Class TextButton
    Inherits MenuButtonBase

    Private m_text As String
    Public Property Text() As String
        Get
            Return m_text
        End Get
        Set(ByVal Value As String)
            m_text = value
        End Set
    End Property

    Public Sub New(ByVal Name As String, ByVal Text As String)
        ' The base constructor runs Initialize and stores the name before the text is set.
        MyBase.New(Name)
        Me.Text = Text
    End Sub

End Class

Public Class PictureButton
    Inherits MenuButtonBase

    Private m_image As System.Drawing.Bitmap

    Public Property Image() As System.Drawing.Bitmap
        Get
            Return m_image
        End Get
        Set(ByVal Value As System.Drawing.Bitmap)
            m_image = value
        End Set
    End Property

    Public Sub New(ByVal Name As String, ByVal Image As System.Drawing.Bitmap)
        MyBase.New(Name)
        ' The bitmap reference is stored as given, so the caller and the button share the same
        ' image object.
        Me.Image = Image
    End Sub

End Class

''' <summary>
''' Typed list of Menu items that belong to one Project, passed in at construction.
''' </summary>
Public Class MenuCollection
    Inherits CollectionBase

#Region "Member Variables"
    Private m_owner As Project
#End Region

#Region "Properties"

    Default Public Property Item(ByVal Index As Integer) As Menu
        Set(ByVal value As Menu)
            List.Item(Index) = value
        End Set
        Get
            Return List.Item(Index)
        End Get
    End Property

#End Region

#Region "Constructors"

    Public Sub New(ByVal Owner As Project)
        m_owner = Owner
    End Sub

#End Region

#Region "Methods"

    Public Function Add(ByVal Menu As Menu) As Integer
        ' Sets the menu's Project to the owner before storing it, and returns the new index from
        ' the underlying list.
        Menu.Project = m_owner
        Return List.Add(Menu)
    End Function

    Public Function IndexOf(ByVal Menu As Menu) As Integer
        Return List.IndexOf(Menu)
    End Function

    Public Sub Insert(ByVal Index As Integer, ByVal Menu As Menu)
        ' Unlike Add, Insert and the indexer setter keep whatever Project the menu already had.
        List.Insert(Index, Menu)
    End Sub

    Public Sub Remove(ByVal Menu As Menu)
        List.Remove(Menu)
    End Sub

    Public Function Contains(ByVal Menu As Menu) As Boolean
        Return List.Contains(Menu)
    End Function

    ''' <summary>
    ''' Hides the base Clear only to expose it on this type, and delegates straight to it.
    ''' </summary>
    Public Shadows Sub [Clear]()
        MyBase.Clear()
    End Sub

#End Region

End Class
End Namespace
