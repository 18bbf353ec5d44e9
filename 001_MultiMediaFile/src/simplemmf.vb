Public Enum FileType As Integer
    Unknown = 0
    Audio = 1
    Video = 2
    VideoAudio = 3
    PVA = 4
    TransportStream = 5
    Subpicture = 6
End Enum

Public Enum VideoFormatType
    MPEG1
    MPEG2
End Enum
Public Enum AudioFormatType
    AC3
    MPA
    DTS
    WAV
    MPEG1
    MPEG2
End Enum

Public Structure VideoInfo
    Public Format As VideoFormatType
    Public FormatText As String
    Public Width As Integer
    Public Height As Integer
    Public FPS As String
    Public AspectRatio As String
    Public Bitrate As Integer
    Public vbv As Integer
    Public Overrides Function ToString() As String
        Return _
            String.Format( _
            "{0} {1}x{2}, {3}, {4}, {5:#,##0}kbps, {6}vbv", _
            FormatText, _
            Width, _
            Height, _
            FPS, _
            AspectRatio, _
            Bitrate, _
            vbv _
            )
    End Function
End Structure

Friend Class VideoBuffer
    'framerate table ISO 13818-2, Tabelle 6-4. Frame_rate_code
    'sar 4:3 second edition
    Private ReadOnly m_aspectratio_string() As String = {"res.", _
            "1:1", "4:3", "16:9", _
            "2.21:1", "0.8055", "0.8437", _
            "0.9375", "0.9815", _
            "1.0255", "1.0695", _
            "1.1250", "1.1575", _
            "1.2015", "res.", "res."}
    Private ReadOnly m_fps_string() As String = _
            {"forbidden fps", "23.976fps", _
             "24fps", "25fps", _
             "29.97fps", "30fps", "50fps", _
             "59.94fps", "60fps", _
             "n.def.", "n.def.", "n.def.", _
             "n.def.", "n.def.", "n.def.", "n.def."}

    ''' <summary>
    ''' Gop must start at the sequence header start code and hold at least 12 bytes, or indexing
    ''' throws. Both tables have 16 entries, so every 4-bit code maps to text.
    ''' </summary>
    Friend Function GetVideoInfo( _
    ByVal Gop() As Byte, _
    ByVal VideoFormat As VideoFormatType _
    ) As VideoInfo
        Dim Ret As VideoInfo
        Ret.Format = VideoFormat
        Ret.FormatText = IIf(Ret.Format = VideoFormatType.MPEG1, "MPEG-1", "MPEG-2")
        ' Width is 12 bits: byte 4 and the high nibble of byte 5. Bytes 2D 02 40 give width 0x2D0
        ' = 720 and height 0x240 = 576.
        Ret.Width = _
            ((Gop(4) And &HFF) << 4) Or _
            Bitweise.RechtsOhne((Gop(5) And &HF0), 4)
        Ret.Height = _
            ((Gop(5) And &HF) << 8) Or _
            (Gop(6) And &HFF)
        Ret.FPS = m_fps_string(Gop(7) And &HF)
        Ret.AspectRatio = m_aspectratio_string(Bitweise.RechtsOhne((Gop(7) And &HFF), 4))
        ' The 18-bit value is in units of 400 bit/s, so 22500 gives 22500 * 400 / 1000 = 9000
        ' kbps. The division is floating point, so CInt rounds rather than truncates.
        Ret.Bitrate = _
                CInt( _
                ((Gop(8) And &HFF) << 10 Or _
                 (Gop(9) And &HFF) << 2 Or _
                 Bitweise.RechtsOhne((Gop(10) And &HC0), 6) _
                ) * _
                400 / 1000 _
                )
        ' The mask on byte 10 skips the marker bit above its low 5 bits. The 10-bit result is kept
        ' in the header's raw units.
        Ret.vbv = _
            ((Gop(10) And &H1F) << 5) _
            Or _
            Bitweise.RechtsOhne((Gop(11) And &HF8), 3)
        Return Ret
    End Function

End Class

Public Structure AudioInfo
    Public Format As AudioFormatType
    Public FormatText As String
    Public Channels As String
    Public SampleRate As Integer
    Public Bitrate As Integer
    Public Overrides Function ToString() As String
        Return _
            String.Format( _
            "{0} {1}, {2}Hz, {3:#,##0}kbps", _
            FormatText, _
            Channels, _
            SampleRate, _
            Bitrate _
            )
    End Function
End Structure

''' <summary>
''' Reads one frame header at a time. Each parse function returns -1 where no valid header stands
''' at Pos, and sets Size to the frame's length in bytes so that the caller finds the next frame.
''' The "next header" forms return 1 for a header of the same stream as the last one, 0 for a
''' valid header of another stream and -1 for none; they keep Size and the last header.
''' </summary>
Friend Class AudioBuffer
    'ATSC A/52 table 5.18: bitrate per frmsizecod / 2
    Private ReadOnly m_ac3_bitrate() As Integer = _
            {32, 40, 48, 56, 64, 80, 96, 112, 128, 160, 192, 224, 256, 320, 384, 448, 512, 576, 640}
    Private ReadOnly m_ac3_samplerate() As Integer = {48000, 44100, 32000}
    Private ReadOnly m_ac3_channels() As String = _
            {"Dual Channel", "Mono", "Stereo", "3/0", "2/1", "3/1", "2/2", "3/2"}
    'ISO 11172-3 and 13818-3: bitrate index per version and layer
    Private ReadOnly m_mpa_bitrate(,) As Integer = { _
            {0, 32, 64, 96, 128, 160, 192, 224, 256, 288, 320, 352, 384, 416, 448}, _
            {0, 32, 48, 56, 64, 80, 96, 112, 128, 160, 192, 224, 256, 320, 384}, _
            {0, 32, 40, 48, 56, 64, 80, 96, 112, 128, 160, 192, 224, 256, 320}, _
            {0, 32, 48, 56, 64, 80, 96, 112, 128, 144, 160, 176, 192, 224, 256}, _
            {0, 8, 16, 24, 32, 40, 48, 56, 64, 80, 96, 112, 128, 144, 160}}
    Private ReadOnly m_mpa_samplerate() As Integer = {44100, 48000, 32000}
    Private ReadOnly m_mpa_channels() As String = {"Stereo", "Joint Stereo", "Dual Channel", "Mono"}
    'DTS core frame header: SFREQ, RATE and AMODE
    Private ReadOnly m_dts_samplerate() As Integer = _
            {0, 8000, 16000, 32000, 0, 0, 11025, 22050, 44100, 0, 0, 12000, 24000, 48000, 0, 0}
    Private ReadOnly m_dts_bitrate() As Integer = _
            {32, 56, 64, 96, 112, 128, 192, 224, 256, 320, 384, 448, 512, 576, 640, 768, _
             960, 1024, 1152, 1280, 1344, 1408, 1411, 1472, 1536, 0, 0, 0, 0, 0, 0, 0}
    Private ReadOnly m_dts_channels() As String = _
            {"Mono", "Dual Channel", "Stereo", "Stereo", "Stereo", "3/0", "2/1", "3/1", "2/2", "3/2"}

    Private m_size As Integer
    Private m_mode_extension As Integer
    Private m_info As AudioInfo

    Friend ReadOnly Property Size() As Integer
        Get
            Return m_size
        End Get
    End Property

    ''' <summary>
    ''' MPEG audio: the mode extension bits; WAV: the format tag (1 is PCM).
    ''' </summary>
    Friend ReadOnly Property Mode_extension() As Integer
        Get
            Return m_mode_extension
        End Get
    End Property

    ''' <summary>
    ''' What the last valid header held. MPEG audio keeps the version its header names.
    ''' </summary>
    Friend Function GetAudioInfo(ByVal AudioFormat As AudioFormatType) As AudioInfo
        Dim Ret As AudioInfo = m_info
        If AudioFormat <> AudioFormatType.MPA Then Ret.Format = AudioFormat
        Return Ret
    End Function

    Private Shared Function InRange(ByVal Frame() As Byte, ByVal Pos As Integer, ByVal Length As Integer) As Boolean
        Return Pos >= 0 AndAlso Pos + Length <= Frame.Length
    End Function

    ''' <summary>
    ''' Compares the header that a parse function has just read with Last, the one before, which it
    ''' restores with its Size. The arguments are taken before the parse function runs.
    ''' </summary>
    Private Function NextHeader(ByVal Last As AudioInfo, ByVal Size As Integer, ByVal Found As Integer) As Integer
        Dim Ret As Integer = -1
        If Found >= 0 Then
            Ret = IIf(m_info.SampleRate = Last.SampleRate AndAlso m_info.Channels = Last.Channels AndAlso m_info.FormatText = Last.FormatText, 1, 0)
        End If
        m_info = Last
        m_size = Size
        Return Ret
    End Function

    Friend Function AC3_parseHeader(ByVal Frame() As Byte, ByVal Pos As Integer) As Integer
        If Not InRange(Frame, Pos, 7) Then Return -1
        If Frame(Pos) <> &HB OrElse Frame(Pos + 1) <> &H77 Then Return -1
        Dim fscod As Integer = Bitweise.RechtsOhne(Frame(Pos + 4) And &HC0, 6)
        Dim frmsizecod As Integer = Frame(Pos + 4) And &H3F
        ' bsid above 8 is no AC3 this decoder family knows.
        If fscod = 3 OrElse frmsizecod > 37 OrElse Bitweise.RechtsOhne(Frame(Pos + 5) And &HF8, 3) > 8 Then Return -1
        Dim Bitrate As Integer = m_ac3_bitrate(frmsizecod >> 1)
        ' 1536 samples a frame: 48 kHz gives 4 bytes per kbps, 32 kHz 6, 44.1 kHz rounds down to
        ' whole 16-bit words and the odd codes add one word.
        Select Case fscod
            Case 0 : m_size = Bitrate * 4
            Case 1 : m_size = (Int(Bitrate * 96000 / 44100) + (frmsizecod And 1)) * 2
            Case 2 : m_size = Bitrate * 6
        End Select
        m_info.FormatText = "AC3"
        m_info.SampleRate = m_ac3_samplerate(fscod)
        m_info.Bitrate = Bitrate
        m_info.Channels = m_ac3_channels(Bitweise.RechtsOhne(Frame(Pos + 6) And &HE0, 5))
        Return 0
    End Function

    Friend Function AC3_parseNextHeader(ByVal Frame() As Byte, ByVal Pos As Integer) As Integer
        Return NextHeader(m_info, m_size, AC3_parseHeader(Frame, Pos))
    End Function

    Friend Function MPA_parseHeader(ByVal Frame() As Byte, ByVal Pos As Integer) As Integer
        If Not InRange(Frame, Pos, 4) Then Return -1
        If Frame(Pos) <> &HFF OrElse (Frame(Pos + 1) And &HE0) <> &HE0 Then Return -1
        Dim Version As Integer = Bitweise.RechtsOhne(Frame(Pos + 1) And &H18, 3) '3 = MPEG-1, 2 = MPEG-2, 0 = MPEG-2.5
        Dim Layer As Integer = 4 - Bitweise.RechtsOhne(Frame(Pos + 1) And &H6, 1)
        Dim BitrateIndex As Integer = Bitweise.RechtsOhne(Frame(Pos + 2) And &HF0, 4)
        Dim RateIndex As Integer = Bitweise.RechtsOhne(Frame(Pos + 2) And &HC, 2)
        Dim Padding As Integer = Bitweise.RechtsOhne(Frame(Pos + 2) And &H2, 1)
        If Version = 1 OrElse Layer = 4 OrElse BitrateIndex = 0 OrElse BitrateIndex = 15 OrElse RateIndex = 3 Then Return -1
        Dim Row As Integer
        If Version = 3 Then Row = Layer - 1 Else Row = IIf(Layer = 1, 3, 4)
        Dim Bitrate As Integer = m_mpa_bitrate(Row, BitrateIndex)
        ' MPEG-2 halves the rate and MPEG-2.5 quarters it.
        Dim SampleRate As Integer = m_mpa_samplerate(RateIndex) >> IIf(Version = 3, 0, IIf(Version = 2, 1, 2))
        Select Case Layer
            Case 1 : m_size = (12000 * Bitrate \ SampleRate + Padding) * 4
            Case 3 : m_size = IIf(Version = 3, 144000, 72000) * Bitrate \ SampleRate + Padding
            Case Else : m_size = 144000 * Bitrate \ SampleRate + Padding
        End Select
        m_mode_extension = Bitweise.RechtsOhne(Frame(Pos + 3) And &H30, 4)
        m_info.Format = IIf(Version = 3, AudioFormatType.MPEG1, AudioFormatType.MPEG2)
        m_info.FormatText = String.Format("MPEG-{0} Layer {1}", IIf(Version = 3, "1", IIf(Version = 2, "2", "2.5")), Layer)
        m_info.SampleRate = SampleRate
        m_info.Bitrate = Bitrate
        m_info.Channels = m_mpa_channels(Bitweise.RechtsOhne(Frame(Pos + 3) And &HC0, 6))
        Return 0
    End Function

    Friend Function MPA_parseNextHeader(ByVal Frame() As Byte, ByVal Pos As Integer) As Integer
        Return NextHeader(m_info, m_size, MPA_parseHeader(Frame, Pos))
    End Function

    Friend Function DTS_parseHeader(ByVal Frame() As Byte, ByVal Pos As Integer) As Integer
        If Not InRange(Frame, Pos, 10) Then Return -1
        If Frame(Pos) <> &H7F OrElse Frame(Pos + 1) <> &HFE OrElse Frame(Pos + 2) <> &H80 OrElse Frame(Pos + 3) <> &H1 Then Return -1
        ' FSIZE (14 bits) follows FTYPE, SHORT, CPF and NBLKS; the frame is FSIZE + 1 bytes.
        Dim FrameSize As Integer = _
            ((Frame(Pos + 5) And &H3) << 12 Or _
             (Frame(Pos + 6) And &HFF) << 4 Or _
             Bitweise.RechtsOhne(Frame(Pos + 7) And &HF0, 4)) + 1
        Dim AMode As Integer = (Frame(Pos + 7) And &HF) << 2 Or Bitweise.RechtsOhne(Frame(Pos + 8) And &HC0, 6)
        Dim SampleRate As Integer = m_dts_samplerate(Bitweise.RechtsOhne(Frame(Pos + 8) And &H3C, 2))
        If FrameSize < 96 OrElse SampleRate = 0 Then Return -1
        m_size = FrameSize
        m_info.FormatText = "DTS"
        m_info.SampleRate = SampleRate
        m_info.Bitrate = m_dts_bitrate((Frame(Pos + 8) And &H3) << 3 Or Bitweise.RechtsOhne(Frame(Pos + 9) And &HE0, 5))
        If AMode < m_dts_channels.Length Then m_info.Channels = m_dts_channels(AMode) Else m_info.Channels = "Multichannel"
        Return 0
    End Function

    Friend Function DTS_parseNextHeader(ByVal Frame() As Byte, ByVal Pos As Integer) As Integer
        Return NextHeader(m_info, m_size, DTS_parseHeader(Frame, Pos))
    End Function

    ''' <summary>
    ''' Returns 1 for a RIFF/WAVE file of PCM samples and 0 for one that holds another format,
    ''' whose tag is then in Mode_extension.
    ''' </summary>
    Friend Function WAV_parseHeader(ByVal Frame() As Byte, ByVal Pos As Integer) As Integer
        If Not InRange(Frame, Pos, 36) Then Return -1
        If Text.Encoding.ASCII.GetString(Frame, Pos, 4) <> "RIFF" OrElse _
           Text.Encoding.ASCII.GetString(Frame, Pos + 8, 8) <> "WAVEfmt " Then Return -1
        m_size = BitConverter.ToInt32(Frame, Pos + 4) + 8
        m_mode_extension = BitConverter.ToUInt16(Frame, Pos + 20)
        Dim Channels As Integer = BitConverter.ToUInt16(Frame, Pos + 22)
        m_info.FormatText = IIf(m_mode_extension = 1, "PCM", String.Format("WAV 0x{0:X4}", m_mode_extension))
        m_info.SampleRate = BitConverter.ToInt32(Frame, Pos + 24)
        m_info.Bitrate = BitConverter.ToInt32(Frame, Pos + 28) * 8 \ 1000
        m_info.Channels = IIf(Channels = 1, "Mono", IIf(Channels = 2, "Stereo", Channels & " Channels"))
        Return IIf(m_mode_extension = 1, 1, 0)
    End Function
End Class
