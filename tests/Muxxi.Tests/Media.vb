''' <summary>
''' Small media files for the tests, made with Debian's mjpegtools or written byte by byte.
''' </summary>
Module Media
    Sub Run(ByVal Line As String)
        Dim Shell As Process = Process.Start(New ProcessStartInfo("sh", "-c """ & Line & """") With {.UseShellExecute = False, .RedirectStandardError = True})
        Shell.StandardError.ReadToEnd()
        Shell.WaitForExit()
    End Sub

    ''' <summary>
    ''' Two seconds of MPEG-2 video, 720x576 at 25 fps; Aspect 2 is 4:3, 3 is 16:9.
    ''' </summary>
    Function Video(ByVal FileName As String, Optional ByVal Aspect As Integer = 2) As String
        Run(String.Format("y4mcolorbars -n 50 -W 720 -H 576 -F 25:1 -S 420mpeg2 | mpeg2enc -f 8 -a {0} -o '{1}'", Aspect, FileName))
        Return FileName
    End Function

    ''' <summary>
    ''' Two seconds of MPEG-2 video, 720x576 at 25 fps with B pictures, each frame a plain grey a
    ''' little lighter than the one before.
    ''' </summary>
    Function Ramp(ByVal FileName As String) As String
        Dim Frame(6 + 720 * 576 * 3 \ 2 - 1) As Byte
        Text.Encoding.ASCII.GetBytes("FRAME" & vbLf).CopyTo(Frame, 0)
        Using Stream As FileStream = File.Create(FileName & ".y4m")
            Dim Header() As Byte = Text.Encoding.ASCII.GetBytes("YUV4MPEG2 W720 H576 F25:1 Ip A1:1 C420mpeg2" & vbLf)
            Stream.Write(Header, 0, Header.Length)
            For i As Integer = 0 To 49
                For Pixel As Integer = 6 To Frame.Length - 1
                    Frame(Pixel) = If(Pixel < 6 + 720 * 576, 16 + 4 * i, 128)
                Next
                Stream.Write(Frame, 0, Frame.Length)
            Next
        End Using
        Run(String.Format("mpeg2enc -f 8 -a 2 -R 2 -o '{0}' < '{0}.y4m'", FileName))
        File.Delete(FileName & ".y4m")
        Return FileName
    End Function

    ''' <summary>
    ''' Two seconds of silence as 48 kHz stereo PCM.
    ''' </summary>
    Function Wav(ByVal FileName As String) As String
        Dim Data(48000 * 4 * 2 - 1) As Byte
        Using Writer As New BinaryWriter(File.Create(FileName))
            Writer.Write(Text.Encoding.ASCII.GetBytes("RIFF"))
            Writer.Write(36 + Data.Length)
            Writer.Write(Text.Encoding.ASCII.GetBytes("WAVEfmt "))
            Writer.Write(16) : Writer.Write(1S) : Writer.Write(2S) : Writer.Write(48000) : Writer.Write(48000 * 4) : Writer.Write(4S) : Writer.Write(16S)
            Writer.Write(Text.Encoding.ASCII.GetBytes("data"))
            Writer.Write(Data.Length)
            Writer.Write(Data)
        End Using
        Return FileName
    End Function

    Function Mp2(ByVal FileName As String) As String
        Run(String.Format("mp2enc -r 48000 -o '{0}' < '{1}'", FileName, Wav(FileName & ".wav")))
        File.Delete(FileName & ".wav")
        Return FileName
    End Function

    ''' <summary>
    ''' One AC3 frame header: 48 kHz, 192 kbps (768 bytes), bsid 8, stereo.
    ''' </summary>
    Function Ac3Frame() As Byte()
        Dim Frame(767) As Byte
        Frame(0) = &HB : Frame(1) = &H77 : Frame(4) = 20 : Frame(5) = 8 << 3 : Frame(6) = 2 << 5
        Return Frame
    End Function

    ''' <summary>
    ''' Two seconds of AC3 frames with empty audio blocks.
    ''' </summary>
    Function Ac3(ByVal FileName As String) As String
        Using Stream As FileStream = File.Create(FileName)
            For i As Integer = 1 To 63
                Stream.Write(Ac3Frame(), 0, 768)
            Next
        End Using
        Return FileName
    End Function

    ''' <summary>
    ''' Wraps an elementary stream into MPEG-2 PES packets of the given stream id (E0 video, C0
    ''' MPEG audio, BD AC3) with no optional header fields, as a recording's .vpes and .apes files,
    ''' Size bytes of the stream in each packet.
    ''' </summary>
    Function Pes(ByVal FileName As String, ByVal Source As String, ByVal StreamId As Byte, Optional ByVal Size As Integer = 2000) As String
        Dim Data() As Byte = File.ReadAllBytes(Source)
        Using Stream As FileStream = File.Create(FileName)
            For Pos As Integer = 0 To Data.Length - 1 Step Size
                Dim Length As Integer = Math.Min(Size, Data.Length - Pos)
                Stream.Write(New Byte() {0, 0, 1, StreamId, CByte((Length + 3) >> 8), CByte((Length + 3) And 255), &H80, 0, 0}, 0, 9)
                Stream.Write(Data, Pos, Length)
            Next
        End Using
        Return FileName
    End Function

    ''' <summary>
    ''' Frames of one header each, Size bytes apart, filled with zeros.
    ''' </summary>
    Function Frames(ByVal FileName As String, ByVal Header() As Byte, ByVal Size As Integer, Optional ByVal Count As Integer = 40) As String
        Dim Frame(Size - 1) As Byte
        Header.CopyTo(Frame, 0)
        Using Stream As FileStream = File.Create(FileName)
            For i As Integer = 1 To Count
                Stream.Write(Frame, 0, Size)
            Next
        End Using
        Return FileName
    End Function
End Module
