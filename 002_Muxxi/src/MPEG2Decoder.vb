''' <summary>
''' Wraps a native MPEG-2 decoding library behind one object. The constructor that takes a file name
''' opens the file, reads its file and frame info, and pushes the chosen pixel format to the
''' library. GoToPosition, SkipFrames and DecodeFrame then move the library's read position.
''' DecodeFrame also copies the current frame into a GDI+ Bitmap, exposes it through Picture and
''' raises FrameChanged. No call after OpenMPEG2File passes a handle, so every call acts on state
''' the library keeps. The cached frame and file info are only as fresh as the last Initialize or
''' DecodeFrame.
''' </summary>
Class MPEG2Decoder

    ''' <summary>
    ''' Declare without Ansi or Unicode marshals the filename as an ANSI string. VB Long is 64-bit
    ''' and Integer is 32-bit, and Initialize treats any nonzero result as success.
    ''' </summary>
    Private Declare Function OpenMPEG2File Lib "mpeg2lib.dll" Alias "?OpenMPEG2File@@YGHPAD_J1@Z" (ByVal filename As String, _
                                                       ByVal offset As Long, _
                                                       ByVal size As Long) As Integer


    Private Declare Sub GetMPEG2FileInfo Lib "mpeg2lib.dll" Alias "?GetMPEG2FileInfo@@YGXPAUTVideoFileInfo@@@Z" (ByRef fileinfo As VideoFileInfoType)

    Private Declare Sub GetMPEG2FrameInfo Lib "mpeg2lib.dll" Alias "?GetMPEG2FrameInfo@@YGXPAUTVideoFrameInfo@@@Z" (ByRef frameinfo As FrameInfoType)
    Private Declare Function GetMPEG2Frame Lib "mpeg2lib.dll" Alias "?GetMPEG2Frame@@YGPAEXZ" () As IntPtr

    Private Declare Sub SkipMPEG2Frames Lib "mpeg2lib.dll" Alias "?SkipMPEG2Frames@@YGXH@Z" (ByVal frames As Integer)
    Private Declare Sub MPEG2Seek Lib "mpeg2lib.dll" Alias "?MPEG2Seek@@YGX_J@Z" (ByVal position As Long)

    Private Declare Function WriteDataToFile Lib "mpeg2lib.dll" Alias "?WriteDataToFile@@YG_JPAD_J@Z" (ByVal filename As String, _
                                                         ByVal size As Long) As Long

    Private Declare Sub SetMPEG2PixelFormat Lib "mpeg2lib.dll" Alias "?SetMPEG2PixelFormat@@YGXH@Z" (ByVal PixelFormat As PixelFormatType)
    Private Declare Sub SetRGBScaleFlag Lib "mpeg2lib.dll" Alias "?SetRGBScaleFlag@@YGXH@Z" (ByVal colorscale As Integer)

    Private Declare Sub CloseMPEG2File Lib "mpeg2lib.dll" Alias "?CloseMPEG2File@@YGXXZ" ()

    ''' <summary>
    ''' The library fills this through a ByRef pointer, so field order and sizes must stay as they
    ''' are; VB structures lay out their fields sequentially by default.
    ''' </summary>
    Private Structure FrameInfoType
        Dim Width As Integer
        Dim Height As Integer
        Dim FPS As Double
        Dim AspectRatio As Integer
    End Structure

    Private Structure VideoFileInfoType
        Dim Size As Long
        Dim Position As Long
        Dim Frame As Integer
        Dim VideoPTS As Integer
    End Structure

    ''' <summary>
    ''' The values run 1, 2, 3 and are passed to the library as integers.
    ''' </summary>
    Public Enum PixelFormatType
        VideoFormatRGB24 = 1
        VideoFormatGray8
        VideoFormatYUV24Planar
    End Enum

    Dim m_pixelformat As PixelFormatType = PixelFormatType.VideoFormatRGB24
    Dim m_filename As String
    Dim m_initialized As Boolean = False

    Dim m_frameinfo As FrameInfoType
    Dim m_picture As Bitmap = Nothing

    Dim m_videofileinfo As VideoFileInfoType

    ''' <summary>
    ''' Indexed by the AspectRatio code from the frame info: 0 yields an empty string, 2 yields 4:3,
    ''' and any code above 4 throws IndexOutOfRangeException.
    ''' </summary>
    Dim m_aspectratio() As String = {"", "1:1", "4:3", "16:9", "2.21:1"}

    ''' <summary>
    ''' Opens nothing, so IsInitialized stays False; setting FileName afterwards does not open the
    ''' file either.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(ByVal FileName As String)
        m_filename = FileName
        Initialize()
    End Sub

    Private Sub Initialize()
        ' Reads through the FileName property, so the constructor must set m_filename first. The
        ' pixel format is sent after opening so that frames decoded later use m_pixelformat.
        If OpenMPEG2File(FileName, 0, -1) Then
            GetMPEG2FileInfo(m_videofileinfo)
            GetMPEG2FrameInfo(m_frameinfo)
            SetMPEG2PixelFormat(m_pixelformat)
            m_initialized = True
        Else
            m_initialized = False
        End If


    End Sub

    Public Property PixelFormat() As PixelFormatType
        Get
            Return m_pixelformat
        End Get
        Set(ByVal value As PixelFormatType)
            m_pixelformat = value
            ' Applies to the library at once and affects the next decoded frame.
            SetMPEG2PixelFormat(value)
        End Set
    End Property

    Public Property FileName() As String
        Get
            Return m_filename
        End Get
        Set(ByVal Value As String)
            m_filename = Value
        End Set
    End Property

    Public ReadOnly Property IsInitialized() As Boolean
        Get
            Return m_initialized
        End Get
    End Property

    Public ReadOnly Property FPS() As Short
        Get
            ' Converting Double to Short rounds to the nearest whole number, e.g. 29.97 becomes 30
            ' and 23.976 becomes 24.
            Return m_frameinfo.FPS
        End Get
    End Property

    Public ReadOnly Property Size() As Drawing.Size
        Get
            Return New Drawing.Size(m_frameinfo.Width, m_frameinfo.Height)
        End Get
    End Property

    Public ReadOnly Property AspectRatio() As String
        Get
            Return m_aspectratio(m_frameinfo.AspectRatio)
        End Get
    End Property

    Public ReadOnly Property Picture() As System.Drawing.Bitmap
        Get
            Return m_picture
        End Get
    End Property

    Public ReadOnly Property FileSize() As Long
        Get
            Return m_videofileinfo.Size
        End Get
    End Property

    Public ReadOnly Property Position() As Long
        Get
            Return m_videofileinfo.Position
        End Get
    End Property

    ''' <summary>
    ''' Does not reset IsInitialized or dispose Picture.
    ''' </summary>
    Public Sub CloseMyMpegFile()
        CloseMPEG2File()
    End Sub

    ''' <summary>
    ''' Only moves the library's position; Picture keeps the old frame until DecodeFrame runs.
    ''' </summary>
    Public Sub GoToPosition(ByRef bytepos As Long)
        MPEG2Seek(bytepos)
    End Sub

    Public Sub SkipFrames(ByVal Frames As Integer)
        SkipMPEG2Frames(Frames)
        ' Decoding right after the skip makes Picture and FrameChanged follow every skip.
        DecodeFrame()
    End Sub

    Public Event FrameChanged(ByVal sender As Object)

    Public Sub DecodeFrame()
        ' The previous Bitmap is disposed before it is replaced, so any reference a caller kept
        ' from Picture becomes unusable.
        If Not m_picture Is Nothing Then
            m_picture.Dispose()
        End If

        ' Frame info is refreshed before the buffer is read, because Width and Height size both
        ' the bitmap and the row copy.
        GetMPEG2FrameInfo(m_frameinfo)
        GetMPEG2FileInfo(m_videofileinfo)

        Dim pPic As IntPtr = GetMPEG2Frame()
        ' The stride is Width*3 with no row padding, matching 24-bit RGB. Example: 720 wide
        ' gives 2160 bytes per row. The rows are copied into a bitmap that GDI+ owns, as one built
        ' on the decoder's memory is drawn black by Mono's GDI+.
        m_picture = New Bitmap(m_frameinfo.Width, m_frameinfo.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
        Dim Pixels As System.Drawing.Imaging.BitmapData = m_picture.LockBits(New Rectangle(Point.Empty, m_picture.Size), System.Drawing.Imaging.ImageLockMode.WriteOnly, m_picture.PixelFormat)
        ' The copy goes row by row because the bitmap's Stride is padded to a multiple of four
        ' bytes. For example, width 721 gives 2163 source bytes per row but a stride of 2164.
        Dim Row(m_frameinfo.Width * 3 - 1) As Byte
        For y As Integer = 0 To m_frameinfo.Height - 1
            Runtime.InteropServices.Marshal.Copy(pPic + y * Row.Length, Row, 0, Row.Length)
            Runtime.InteropServices.Marshal.Copy(Row, 0, Pixels.Scan0 + y * Pixels.Stride, Row.Length)
        Next
        m_picture.UnlockBits(Pixels)
        ' Rotate180FlipX amounts to a vertical flip, so the row copied first ends up at the bottom
        ' of the image.
        m_picture.RotateFlip(RotateFlipType.Rotate180FlipX)


        ' Raised only after Picture holds the new frame and Position has been refreshed.
        RaiseEvent FrameChanged(Me)
    End Sub

    ''' <summary>
    ''' Writes to the relative name TestMe.mpg in the current directory and prints the library's
    ''' return value to the console.
    ''' </summary>
    Public Sub WriteFile(ByVal Size As Long)
        Dim FileName As String = "TestMe.mpg"
        Console.WriteLine(WriteDataToFile(FileName, Size))
    End Sub
End Class
