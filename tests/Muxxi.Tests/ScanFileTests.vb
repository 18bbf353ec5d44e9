Imports MultiMediaFile

Public Class ScanFileTests
    ' MPEG-1 Layer II, 256 kbps, 48 kHz, stereo: 768 bytes a frame.
    Private Shared ReadOnly Mpa() As Byte = {&HFF, &HFD, &HC4, &H0}
    ' DTS: 1006 bytes a frame, 3/2 channels, 48 kHz, 768 kbps.
    Private Shared ReadOnly Dts() As Byte = {&H7F, &HFE, &H80, &H1, &HFC, &H3C, &H3E, &HD2, &H75, &HE0}

    <Fact>
    Sub ElementaryStreamsAreTakenWithTheirInfo()
        Dim Folder As String = NewFolder()
        Dim Video As New ScanFile(Media.Video(Folder & "/v.mpv", 3))
        Assert.Equal(FileType.Video, Video.FileType)
        Assert.False(Video.IsPES)
        Assert.Equal("MPEG-2 720x576, 25fps, 16:9, 7,500kbps, 112vbv", Video.VideoInfo.ToString)

        Dim Mp2 As New ScanFile(Media.Mp2(Folder & "/a.mp2"))
        Assert.Equal(FileType.Audio, Mp2.FileType)
        Assert.Equal(AudioFormatType.MPEG1, Mp2.AudioInfo.Format)
        Assert.Equal("Stereo", Mp2.AudioInfo.Channels)

        Dim Ac3 As New ScanFile(Media.Ac3(Folder & "/a.ac3"))
        Assert.Equal(FileType.Audio, Ac3.FileType)
        Assert.Equal("AC3 Stereo, 48000Hz, 192kbps", Ac3.AudioInfo.ToString)

        Dim DtsFile As New ScanFile(Media.Frames(Folder & "/a.dts", Dts, 1006))
        Assert.Equal(AudioFormatType.DTS, DtsFile.AudioInfo.Format)
        Assert.Equal("DTS 3/2, 48000Hz, 768kbps", DtsFile.AudioInfo.ToString)

        Dim Wav As New ScanFile(Media.Wav(Folder & "/a.wav"))
        Assert.Equal(FileType.Audio, Wav.FileType)
        Assert.Equal("PCM Stereo, 48000Hz, 1,536kbps", Wav.AudioInfo.ToString)

        File.WriteAllBytes(Folder & "/x.bin", Text.Encoding.ASCII.GetBytes("no media in here"))
        Assert.Equal(FileType.Unknown, New ScanFile(Folder & "/x.bin").FileType)

        ' Scanning from a position: video behind the audio.
        Dim Both() As Byte = File.ReadAllBytes(Folder & "/a.mp2").Concat(File.ReadAllBytes(Folder & "/v.mpv")).ToArray
        File.WriteAllBytes(Folder & "/both.bin", Both)
        Assert.Equal(FileType.Video, New ScanFile(Folder & "/both.bin", New FileInfo(Folder & "/a.mp2").Length).FileType)
        ' A file that is still being written, as a running recording, is scanned all the same.
        Using Recording As New FileStream(Folder & "/v.mpv", FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
            Assert.Equal(FileType.Video, New ScanFile(Folder & "/v.mpv").FileType)
        End Using
    End Sub

    <Fact>
    Sub PesStreamsAreMarkedAsPES()
        Dim Folder As String = NewFolder()
        Dim Video As New ScanFile(Media.Pes(Folder & "/v.vpes", Media.Video(Folder & "/v.mpv"), &HE0))
        Assert.Equal(FileType.Video, Video.FileType)
        Assert.True(Video.IsPES)
        Assert.Equal(720, Video.VideoInfo.Width)
        ' Packets of 8 bytes end inside the sequence header; its bit rate must not take in the next
        ' packet's header.
        Dim Split As New ScanFile(Media.Pes(Folder & "/s.vpes", Folder & "/v.mpv", &HE0, 8))
        Assert.Equal("MPEG-2 720x576, 25fps, 4:3, 7,500kbps, 112vbv", Split.VideoInfo.ToString)

        Dim Mp2 As New ScanFile(Media.Pes(Folder & "/a.apes", Media.Mp2(Folder & "/a.mp2"), &HC0))
        Assert.Equal(FileType.Audio, Mp2.FileType)
        Assert.True(Mp2.IsPES)
        Assert.Equal(AudioFormatType.MPEG1, Mp2.AudioInfo.Format)

        Dim Ac3 As New ScanFile(Media.Pes(Folder & "/b.apes", Media.Ac3(Folder & "/a.ac3"), &HBD))
        Assert.True(Ac3.IsPES)
        Assert.Equal(AudioFormatType.AC3, Ac3.AudioInfo.Format)
    End Sub

    <Fact>
    Sub ProgramStreamGivesItsStreams()
        Dim Folder As String = NewFolder()
        Media.Run(String.Format("cd '{0}' && mplex -f 8 -o av.mpg '{1}' '{2}' '{3}'", Folder, Media.Video(Folder & "/v.mpv"), Media.Mp2(Folder & "/a.mp2"), Media.Ac3(Folder & "/a.ac3")))
        Dim Scan As New ScanFile(Folder & "/av.mpg")
        Assert.Equal(FileType.VideoAudio, Scan.FileType)
        Assert.Equal(1, Scan.Videos.Count)
        Assert.Equal(2, Scan.Audios.Count)
        Assert.Equal(AudioFormatType.AC3, Scan.Audios(1).Format)
    End Sub

    <Fact>
    Sub TransportStreamGivesItsProgramAndPIDs()
        Dim Packets(188 * 6 - 1) As Byte
        For i As Integer = 0 To 5
            Packets(i * 188) = &H47
        Next
        ' PMT on PID 0x100 for program 0x1234: video 0x101, MPEG audio 0x102, AC3 0x103.
        Dim Pmt() As Byte = {&H41, &H0, &H10, 0, &H2, &HB0, 28, &H12, &H34, &HC1, 0, 0, &HE1, &H1, &HF0, 0, _
                             &H2, &HE1, &H1, &HF0, 0, &H4, &HE1, &H2, &HF0, 0, &H81, &HE1, &H3, &HF0, 0}
        Pmt.CopyTo(Packets, 1)
        Dim FileName As String = NewFolder() & "/ts.ts"
        File.WriteAllBytes(FileName, Packets)

        Dim Scan As New ScanFile(FileName)
        Assert.Equal(FileType.TransportStream, Scan.FileType)
        Assert.Equal(&H1234, Scan.TSInfo.SID)
        Assert.Equal(&H100, Scan.TSInfo.PMT)
        Assert.Equal(New Integer() {&H101}, Scan.TSInfo.VideoPIDs())
        Assert.Equal(New Integer() {&H102, &H103}, Scan.TSInfo.AudioPIDs())
    End Sub

    <Fact>
    Sub MpegAudioHeaderRules()
        Dim Folder As String = NewFolder()
        ' The version the header names is kept: MPEG-2 Layer II at 24 kHz, 64 kbps is 384 bytes a frame.
        Dim Lsf As New ScanFile(Media.Frames(Folder & "/lsf.mp2", New Byte() {&HFF, &HF5, &H84, &HC0}, 384))
        Assert.Equal(AudioFormatType.MPEG2, Lsf.AudioInfo.Format)
        Assert.Equal("Mono", Lsf.AudioInfo.Channels)
        ' Bitrate index 15 is no valid header.
        Assert.Equal(FileType.Unknown, New ScanFile(Media.Frames(Folder & "/bad.mp2", New Byte() {&HFF, &HFD, &HF4, &H0}, 768)).FileType)
        ' A frame whose next header does not stand where its size says is not taken.
        Assert.Equal(FileType.Unknown, New ScanFile(Media.Frames(Folder & "/shift.mp2", Mpa, 790)).FileType)
    End Sub

    <Fact>
    Sub Ac3AndDtsHeaderRules()
        Dim Folder As String = NewFolder()
        Dim Frame() As Byte = Media.Ac3Frame()
        ' Twenty bytes between the frames break the chain of headers.
        Assert.Equal(FileType.Unknown, New ScanFile(Media.Frames(Folder & "/shift.ac3", Frame, 788)).FileType)
        ' Sample rate code 3 is reserved.
        Frame(4) = &HD4
        Assert.Equal(FileType.Unknown, New ScanFile(Media.Frames(Folder & "/bad.ac3", Frame, 768)).FileType)
        ' DTS frames are taken only where the next sync word follows at the frame size.
        Assert.Equal(FileType.Unknown, New ScanFile(Media.Frames(Folder & "/shift.dts", Dts, 1030)).FileType)
    End Sub
End Class
