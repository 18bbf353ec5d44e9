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
