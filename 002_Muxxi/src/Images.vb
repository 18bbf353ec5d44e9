''' <summary>
''' Supplies the program's embedded pictures, loaded from resources stored beside the Main type, in
''' two independent ways. Named shared properties each return one Bitmap (or the Finder icon)
''' created when the class is first touched. Separately, an ImageList is filled by Load, and its
''' positions follow the Icon enum and are read through Item. Load must run before Item, and the
''' enum order must stay in step with the order of the Add calls. Main disposes only the ImageList;
''' the shared bitmaps are separate instances.
''' </summary>
Public Class Images

#Region "Enumerationen"
    ''' <summary>
    ''' Each value is the index of a picture in List, so None = 0 selects the first image Load adds
    ''' and Minus = 23 the last. Inserting a value without inserting an Add at the matching position
    ''' in Load shifts every later picture.
    ''' </summary>
    Public Enum Icon
        None = 0
        MPG = 1
        VOB = 2
        DVD = 3
        Audio = 4
        Video = 5

        Input = 6
        Output = 7
        Recycle = 8
        Start = 9
        Complete = 10
        Clock = 11
        Info = 12
        Write = 13
        WriteLine = 14
        [Error] = 15
        Unknown = 16

        Folder = 17
        Language = 18
        DeleteAll = 19
        Up = 20
        Down = 21
        Plus = 22
        Minus = 23
    End Enum
#End Region
#Region "InstanceBitmaps"
    ''' <summary>
    ''' These initializers all run in the type initializer on first use of Images. One missing
    ''' resource name therefore makes every member of the class fail with a
    ''' TypeInitializationException, not only the property that needs that picture.
    ''' </summary>
    Private Shared m_muxxi As New System.Drawing.Icon(GetType(Main), "Finder.ico")
    Private Shared m_exists As New Bitmap(GetType(Main), "Exists.png")
    Private Shared m_notexists As New Bitmap(GetType(Main), "NotExists.png")
    Private Shared m_audio As New Bitmap(GetType(Main), "Audio.png")
    Private Shared m_mono As New Bitmap(GetType(Main), "Mono.png")
    Private Shared m_stereo As New Bitmap(GetType(Main), "Stereo.png")
    Private Shared m_dualchannel As New Bitmap(GetType(Main), "DualChannel.png")
    Private Shared m_ac3 As New Bitmap(GetType(Main), "AC3.png")
    Private Shared m_video As New Bitmap(GetType(Main), "Video.png")
    Private Shared m_clock As New Bitmap(GetType(Main), "Clock.png")
    Private Shared m_complete As New Bitmap(GetType(Main), "Complete.png")
    Private Shared m_delall As New Bitmap(GetType(Main), "DelAll.png")
    Private Shared m_down As New Bitmap(GetType(Main), "Down.png")
    Private Shared m_dvd As New Bitmap(GetType(Main), "DVD.png")
    Private Shared m_error As New Bitmap(GetType(Main), "Error.png")
    Private Shared m_folder As New Bitmap(GetType(Main), "Folder.png")
    Private Shared m_info As New Bitmap(GetType(Main), "Info.png")
    Private Shared m_input As New Bitmap(GetType(Main), "Input.png")
    Private Shared m_language As New Bitmap(GetType(Main), "Language.png")
    Private Shared m_minus As New Bitmap(GetType(Main), "Minus.png")
    Private Shared m_mpg As New Bitmap(GetType(Main), "MPG.png")
    Private Shared m_none As New Bitmap(GetType(Main), "None.png")
    Private Shared m_output As New Bitmap(GetType(Main), "Output.png")
    Private Shared m_plus As New Bitmap(GetType(Main), "Plus.png")
    Private Shared m_recycle As New Bitmap(GetType(Main), "Recycle.png")
    Private Shared m_start As New Bitmap(GetType(Main), "Start.png")
    Private Shared m_unknown As New Bitmap(GetType(Main), "Unknown.png")
    Private Shared m_up As New Bitmap(GetType(Main), "Up.png")
    Private Shared m_vob As New Bitmap(GetType(Main), "VOB.png")
    Private Shared m_write As New Bitmap(GetType(Main), "Write.png")
    Private Shared m_writeline As New Bitmap(GetType(Main), "Writeline.png")
#End Region
#Region "Properties"
    Public Shared ReadOnly Property Muxxi() As System.Drawing.Icon
        Get
            Return m_muxxi
        End Get
    End Property

    ''' <summary>
    ''' Every property returns the same shared instance on each call, so a caller that disposes or
    ''' edits it changes what all later callers get.
    ''' </summary>
    Public Shared ReadOnly Property Exists() As Bitmap
        Get
            Return m_exists
        End Get
    End Property
    Public Shared ReadOnly Property NotExists() As Bitmap
        Get
            Return m_notexists
        End Get
    End Property

    Public Shared ReadOnly Property Audio() As Bitmap
        Get
            Return m_audio
        End Get
    End Property
    ''' <summary>
    ''' Mono, Stereo, DualChannel and AC3, like Exists, NotExists and the Finder icon, have no Icon
    ''' value and can be reached only through these properties.
    ''' </summary>
    Public Shared ReadOnly Property Mono() As Bitmap
        Get
            Return m_mono
        End Get
    End Property
    Public Shared ReadOnly Property Stereo() As Bitmap
        Get
            Return m_stereo
        End Get
    End Property
    Public Shared ReadOnly Property DualChannel() As Bitmap
        Get
            Return m_dualchannel
        End Get
    End Property
    Public Shared ReadOnly Property AC3() As Bitmap
        Get
            Return m_ac3
        End Get
    End Property
    Public Shared ReadOnly Property Video() As Bitmap
        Get
            Return m_video
        End Get
    End Property

    Public Shared ReadOnly Property Clock() As Bitmap
        Get
            Return m_clock
        End Get
    End Property
    Public Shared ReadOnly Property Complete() As Bitmap
        Get
            Return m_complete
        End Get
    End Property
    Public Shared ReadOnly Property DelAll() As Bitmap
        Get
            Return m_delall
        End Get
    End Property
    Public Shared ReadOnly Property Down() As Bitmap
        Get
            Return m_down
        End Get
    End Property
    Public Shared ReadOnly Property DVD() As Bitmap
        Get
            Return m_dvd
        End Get
    End Property
    ''' <summary>
    ''' The brackets let Error, a Visual Basic keyword, serve as a property name, matching the
    ''' [Error] enum value.
    ''' </summary>
    Public Shared ReadOnly Property [Error]() As Bitmap
        Get
            Return m_error
        End Get
    End Property
    Public Shared ReadOnly Property Folder() As Bitmap
        Get
            Return m_folder
        End Get
    End Property
    Public Shared ReadOnly Property Info() As Bitmap
        Get
            Return m_info
        End Get
    End Property
    Public Shared ReadOnly Property Input() As Bitmap
        Get
            Return m_input
        End Get
    End Property
    Public Shared ReadOnly Property Language() As Bitmap
        Get
            Return m_language
        End Get
    End Property
    Public Shared ReadOnly Property Minus() As Bitmap
        Get
            Return m_minus
        End Get
    End Property
    Public Shared ReadOnly Property MPG() As Bitmap
        Get
            Return m_mpg
        End Get
    End Property
    Public Shared ReadOnly Property None() As Bitmap
        Get
            Return m_none
        End Get
    End Property
    Public Shared ReadOnly Property Output() As Bitmap
        Get
            Return m_output
        End Get
    End Property
    Public Shared ReadOnly Property Plus() As Bitmap
        Get
            Return m_plus
        End Get
    End Property
    Public Shared ReadOnly Property Recycle() As Bitmap
        Get
            Return m_recycle
        End Get
    End Property
    Public Shared ReadOnly Property Start() As Bitmap
        Get
            Return m_start
        End Get
    End Property
    Public Shared ReadOnly Property Unknown() As Bitmap
        Get
            Return m_unknown
        End Get
    End Property
    Public Shared ReadOnly Property Up() As Bitmap
        Get
            Return m_up
        End Get
    End Property
    Public Shared ReadOnly Property VOB() As Bitmap
        Get
            Return m_vob
        End Get
    End Property
    Public Shared ReadOnly Property Write() As Bitmap
        Get
            Return m_write
        End Get
    End Property
    ''' <summary>
    ''' Both this field and Load use "Writeline.png", the picture behind Icon.WriteLine.
    ''' </summary>
    Public Shared ReadOnly Property Writeline() As Bitmap
        Get
            Return m_writeline
        End Get
    End Property
#End Region
#Region "Perfomance & Functions"
    ''' <summary>
    ''' Unless ImageSize is changed before Load, the ImageList holds each added picture at its
    ''' default size of 16 by 16 pixels. Item depends on the order Load creates, so nothing else
    ''' should insert into or remove from this list.
    ''' </summary>
    Public Shared List As New ImageList

    ''' <summary>
    ''' Looks up the picture by the enum's numeric value. Before Load has run the list is empty, and
    ''' the lookup throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Shared Function Item(ByVal Icon As Icon) As Image
        Return List.Images.Item(Icon)
    End Function
    ''' <summary>
    ''' Adds a fresh Bitmap for each picture rather than reusing the shared fields, in enum order
    ''' from None to Minus. Calling Load twice appends a second set at indexes 24 to 47, and Item
    ''' still reads the first set.
    ''' </summary>
    Public Shared Sub Load()
        List.Images.Add(New Bitmap(GetType(Main), "None.png"))
        List.Images.Add(New Bitmap(GetType(Main), "MPG.png"))
        List.Images.Add(New Bitmap(GetType(Main), "VOB.png"))
        List.Images.Add(New Bitmap(GetType(Main), "DVD.png"))
        List.Images.Add(New Bitmap(GetType(Main), "Audio.png"))
        List.Images.Add(New Bitmap(GetType(Main), "Video.png"))
        List.Images.Add(New Bitmap(GetType(Main), "Input.png"))
        List.Images.Add(New Bitmap(GetType(Main), "Output.png"))
        List.Images.Add(New Bitmap(GetType(Main), "Recycle.png"))
        List.Images.Add(New Bitmap(GetType(Main), "Start.png"))
        List.Images.Add(New Bitmap(GetType(Main), "Complete.png"))
        List.Images.Add(New Bitmap(GetType(Main), "Clock.png"))
        List.Images.Add(New Bitmap(GetType(Main), "Info.png"))
        List.Images.Add(New Bitmap(GetType(Main), "Write.png"))
        List.Images.Add(New Bitmap(GetType(Main), "Writeline.png"))
        List.Images.Add(New Bitmap(GetType(Main), "Error.png"))
        List.Images.Add(New Bitmap(GetType(Main), "Unknown.png"))
        List.Images.Add(New Bitmap(GetType(Main), "Folder.png"))
        List.Images.Add(New Bitmap(GetType(Main), "Language.png"))
        List.Images.Add(New Bitmap(GetType(Main), "DelAll.png"))
        List.Images.Add(New Bitmap(GetType(Main), "Up.png"))
        List.Images.Add(New Bitmap(GetType(Main), "Down.png"))
        List.Images.Add(New Bitmap(GetType(Main), "Plus.png"))
        List.Images.Add(New Bitmap(GetType(Main), "Minus.png"))
    End Sub
#End Region

End Class
