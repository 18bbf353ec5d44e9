Imports System.IO

''' <summary>
''' Probes a media file once, in the constructor, and exposes the results as read-only properties.
''' GetFileType reads a single buffer from the given offset and runs the format tests in a fixed
''' order; the first test that matches decides FileType. While testing, the detectors fill m_videos,
''' m_audios and m_tsinfo as a side effect, so those lists hold whatever the winning path found, and
''' sometimes entries from earlier tests.
''' </summary>
Public Class ScanFile

    ''' <summary>
    ''' VideoInfo entries are added only by checkVid, in the order streams are found; index 0 is the
    ''' first one.
    ''' </summary>
    Private m_videos As ArrayList
    Private m_audios As ArrayList
    ''' <summary>
    ''' Filled only by checkPMT and getIsoLanguage; for anything other than a transport stream it
    ''' stays at its initial state.
    ''' </summary>
    Private m_tsinfo As New TransportStreamInfo
    ''' <summary>
    ''' Set when detection went through the PES packet paths, either the bare video PES scan or the
    ''' audio-only checkPES fallback.
    ''' </summary>
    Private m_ispes As Boolean = False
    Private m_audiobuffer As AudioBuffer
    Private m_videobuffer As VideoBuffer
    Private hasVideo As Boolean = False
    ''' <summary>
    ''' Set when a video PES packet with a zero length field is seen; loadMPG2 then steps every
    ''' video packet by a fixed 2048 bytes instead of reading its length.
    ''' </summary>
    Private nullpacket As Boolean = False
    ''' <summary>
    ''' Receives the first 12 bytes, starting at the sequence header start code, of the video stream
    ''' found by checkVid.
    ''' </summary>
    Private vbasic(11) As Byte
    ''' <summary>
    ''' Text with the top-left corner and size of the subpicture area, built by checkSup from its
    ''' coordinates command.
    ''' </summary>
    Private pics As String = String.Empty
    ''' <summary>
    ''' Number of bytes read for detection; the three scan windows in GetFileType are derived from
    ''' it.
    ''' </summary>
    Private buffersize As Integer = 1024000
    Private m_filetype As FileType


    ''' <summary>
    ''' ArrayList indexing throws for an index outside 0 to Count-1.
    ''' </summary>
    Public ReadOnly Property [Videos](ByVal Index As Integer) As VideoInfo
        Get
            Return CType(m_videos(Index), VideoInfo)
        End Get
    End Property

    Public ReadOnly Property Videos() As ArrayList
        Get
            Return m_videos
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing instead of throwing when no video stream was detected.
    ''' </summary>
    Public ReadOnly Property VideoInfo() As VideoInfo
        Get
            If m_videos.Count = 0 Then Return Nothing
            Return CType(m_videos.Item(0), VideoInfo)
        End Get
    End Property

    Public ReadOnly Property [Audios](ByVal Index As Integer) As AudioInfo
        Get
            Return CType(m_audios(Index), AudioInfo)
        End Get
    End Property

    Public ReadOnly Property Audios() As ArrayList
        Get
            Return m_audios
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing instead of throwing when no audio stream was detected.
    ''' </summary>
    Public ReadOnly Property AudioInfo() As AudioInfo
        Get
            If m_audios.Count = 0 Then Return Nothing
            Return CType(m_audios.Item(0), AudioInfo)
        End Get
    End Property

    Public ReadOnly Property TSInfo() As TransportStreamInfo
        Get
            Return m_tsinfo
        End Get
    End Property

    Public ReadOnly Property IsPES() As Boolean
        Get
            Return m_ispes
        End Get
    End Property

    ''' <summary>
    ''' Fixed at construction; nothing recomputes it later.
    ''' </summary>
    Public ReadOnly Property FileType() As FileType
        Get
            Return m_filetype
        End Get
    End Property

    Public Sub New(ByVal FileName As String)
        ' Scanning starts at the beginning of the file.
        MyClass.New(FileName, 0)
    End Sub

    Public Sub New(ByVal FileName As String, ByVal Pos As Long)
        ' Must run before GetFileType, because every detector adds to the lists and uses the parse
        ' buffers created there.
        Call Initialize()
        m_filetype = GetFileType(FileName, Pos)
    End Sub

    Private Sub Initialize()
        m_videos = New ArrayList
        m_audios = New ArrayList
        m_audiobuffer = New AudioBuffer
        m_videobuffer = New VideoBuffer
    End Sub

    Private Function GetFileType(ByVal FileName As String) As FileType
        Return GetFileType(FileName, 0)
    End Function

    Private Function GetFileType(ByVal FileName As String, ByVal Pos As Long) As FileType
        ' Integer results of floating division: 1024000 / 50 = 20480, 1024000 / 10 = 102400, and
        ' 1024000 - 65536 = 958464. These keep the lookahead reads of each scan inside the buffer.
        Dim BuffDiv50 As Integer = buffersize / 50
        Dim BuffDiv10 As Integer = buffersize / 10
        Dim BuffMinus64 As Integer = buffersize - 65536
        Dim i, j As Integer
        ' A new array is zero-filled, so if the file holds fewer bytes than buffersize after Pos,
        ' the rest of the buffer stays 0.
        Dim buf(0 To buffersize - 1) As Byte
        Dim f As New FileInfo(FileName)
        Dim br As BinaryReader

        ' FileShare.ReadWrite lets the open succeed while another process has the file open for
        ' reading or writing.
        br = New BinaryReader(f.Open(FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
        br.BaseStream.Position = Pos
        ' This single snapshot is the only data any later test examines.
        br.Read(buf, 0, buffersize)
        br.Close()

        ' Order matters: RIFF, subpicture and transport stream are tested before the MPEG packet
        ' scans, and the first match returns.
        If RIFFAudio(buf) Then Return MultiMediaFile.FileType.Audio
        If checkSup(buf) Then Return MultiMediaFile.FileType.Subpicture
        If checkPMT(buf) Then Return MultiMediaFile.FileType.TransportStream

        ' A PVA-style packet is accepted only if the 16-bit big-endian length at i+6 leads to a
        ' second header with the same signature bytes; for example, length 0x0100 at i=0 puts the
        ' next header at j=264.
        For i = 0 To BuffDiv50 - 1
            If buf(i) = &H41 AndAlso buf(i + 1) = &H56 AndAlso buf(i + 4) = &H55 Then
                j = i + 8 + ((buf(i + 6) And &HFF) << 8 Or (buf(i + 7) And &HFF))
                If buf(j) = &H41 AndAlso buf(j + 1) = &H56 AndAlso buf(j + 4) = &H55 Then
                    loadPVA(buf, i)
                    Return MultiMediaFile.FileType.PVA
                End If
            End If
        Next
        For i = 0 To BuffDiv10 - 1
            ' MPEG pack start code 00 00 01 BA. The top two bits of the next byte choose the
            ' version: 00 means MPEG1 (e.g. 0x21), and 01 means MPEG2 (e.g. 0x44, since 0x44 And
            ' 0xC0 = 0x40).
            If buf(i) = &H0 AndAlso buf(i + 1) = &H0 AndAlso buf(i + 2) = &H1 AndAlso buf(i + 3) = &HBA Then
                If ((&HC0 And buf(i + 4)) = &H0) Then
                    loadMPG2(buf, i, False, VideoFormatType.MPEG1)
                    Return MultiMediaFile.FileType.VideoAudio
                End If
                If ((&HC0 And buf(i + 4)) = &H40) Then
                    loadMPG2(buf, i, False, VideoFormatType.MPEG2)
                    Return MultiMediaFile.FileType.VideoAudio
                End If
            End If
        Next
        For i = 0 To BuffMinus64 - 1
            ' A video PES start code (stream id 0xE0 to 0xEF) with no pack header. j is where the
            ' next packet should begin; for example, a length of 0x07EC (2028) gives j = i + 2034.
            If buf(i) = &H0 AndAlso buf(i + 1) = &H0 AndAlso buf(i + 2) = &H1 AndAlso ((&HF0 And buf(i + 3)) = &HE0) Then
                j = i + 6 + ((buf(i + 4) And &HFF) << 8 Or (buf(i + 5) And &HFF))
                ' A zero length field together with MPEG2 marker bits (10 at i+6, top bits 00 at
                ' i+8) is treated as a packet of unbounded length. Setting j to i makes the start
                ' code test below pass on the packet itself.
                If j = i + 6 AndAlso ((&HC0 And buf(i + 6)) = &H80) AndAlso ((&HC0 And buf(i + 8)) = &H0) Then
                    j = i
                    nullpacket = True
                End If
                If buf(j) = &H0 AndAlso buf(j + 1) = &H0 AndAlso buf(j + 2) = &H1 Then
                    loadMPG2(buf, i, True, VideoFormatType.MPEG2)
                    m_ispes = True
                    ' The class depends on what loadMPG2 found: exactly one video and no audio
                    ' gives Video, exactly one audio and no video gives Audio, and every other
                    ' count, including none, gives VideoAudio.
                    If m_videos.Count = 1 AndAlso m_audios.Count = 0 Then
                        Return MultiMediaFile.FileType.Video
                    End If
                    If m_videos.Count = 0 AndAlso m_audios.Count = 1 Then
                        Return MultiMediaFile.FileType.Audio
                    End If
                    Return MultiMediaFile.FileType.VideoAudio
                End If
            End If
        Next
        ' Fallbacks for elementary streams, tried in this order: audio PES, DTS, AC3, MPEG audio,
        ' then a bare video sequence.
        If checkPES(buf) Then
            m_ispes = True
            Return MultiMediaFile.FileType.Audio
        End If
        If DTSAudio(buf) Then Return MultiMediaFile.FileType.Audio
        If AC3Audio(buf) Then Return MultiMediaFile.FileType.Audio
        If MPEGAudio(buf) Then Return MultiMediaFile.FileType.Audio
        If checkVid(buf) Then Return MultiMediaFile.FileType.Video
        buf = Nothing
        Return MultiMediaFile.FileType.Unknown
    End Function

    ''' <summary>
    ''' Tries each offset from 0 to 10000 as a DTS frame header. m_audiobuffer.Size, as left by the
    ''' parse, is the frame length. The match is accepted only if another header appears within 0 to
    ''' 14 bytes after that frame, and the byte right after the frame is nonzero and at most 0x7F.
    ''' </summary>
    Private Function DTSAudio(ByVal check() As Byte) As Boolean
        Dim i, j As Integer
        For i = 0 To 10000
            If m_audiobuffer.DTS_parseHeader(check, i) >= 0 Then
                For j = 0 To 14
                    If m_audiobuffer.DTS_parseNextHeader(check, i + m_audiobuffer.Size + j) = 1 AndAlso i + m_audiobuffer.Size >= 0 AndAlso i + m_audiobuffer.Size < check.Length AndAlso ((255 And check(i + m_audiobuffer.Size)) <= &H7F AndAlso (255 And check(i + m_audiobuffer.Size)) <> 0) Then
                        ' The AudioInfo is built from the state m_audiobuffer holds after these
                        ' header parses.
                        m_audios.Add(m_audiobuffer.GetAudioInfo(AudioFormatType.DTS))
                        Return True
                    End If
                Next
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Same scheme as DTSAudio, but allows up to 16 bytes of slack before the second AC3 header and
    ''' requires the byte after the frame to be nonzero and at most 0x3F.
    ''' </summary>
    Private Function AC3Audio(ByVal check() As Byte) As Boolean
        Dim i, j As Integer
        For i = 0 To 10000
            If m_audiobuffer.AC3_parseHeader(check, i) >= 0 Then
                For j = 0 To 16
                    If m_audiobuffer.AC3_parseNextHeader(check, i + m_audiobuffer.Size + j) = 1 AndAlso i + m_audiobuffer.Size >= 0 AndAlso i + m_audiobuffer.Size < check.Length AndAlso ((255 And check(i + m_audiobuffer.Size)) <= &H3F AndAlso (255 And check(i + m_audiobuffer.Size)) <> 0) Then
                        m_audios.Add(m_audiobuffer.GetAudioInfo(AudioFormatType.AC3))
                        Return True
                    End If
                Next
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Stricter than the DTS and AC3 checks: the second MPEG audio header must start exactly Size
    ''' bytes after the first, with no slack.
    ''' </summary>
    Private Function MPEGAudio(ByVal check() As Byte) As Boolean
        Dim i As Integer
        For i = 0 To 10000
            If m_audiobuffer.MPA_parseHeader(check, i) >= 0 AndAlso m_audiobuffer.MPA_parseNextHeader(check, i + m_audiobuffer.Size) >= 0 Then
                m_audios.Add(m_audiobuffer.GetAudioInfo(AudioFormatType.MPA))
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Tries WAV_parseHeader at each offset. Any result above -1 adds an AudioInfo. A positive
    ''' result returns True. A zero result returns True unless Mode_extension is above 1; in that
    ''' case the loop ends and the function returns False, with the entry already added.
    ''' </summary>
    Private Function RIFFAudio(ByVal check() As Byte) As Boolean
        Dim i, p As Integer
        For i = 0 To 10000

            p = m_audiobuffer.WAV_parseHeader(check, i)
            If p > -1 Then
                m_audios.Add(m_audiobuffer.GetAudioInfo(AudioFormatType.WAV))
                If p > 0 Then Return True
                If m_audiobuffer.Mode_extension > 1 Then Exit For
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Joins the payloads of PES packets lying back to back from pos. Start codes are never
    ''' checked; each packet's length field alone locates the next packet.
    ''' </summary>
    Private Function loadPES(ByVal check() As Byte, ByVal pos As Integer) As Byte()
        Dim length As Integer
        Dim mpeg1 As Boolean
        Dim start As Integer
        Dim ms As New MemoryStream
        While pos < check.Length - 8
            length = (check(pos + 4) And 255) << 8 Or (check(pos + 5) And 255)
            ' Bit 7 of byte 6 marks an MPEG2 header, whose 3 fixed bytes plus header_data_length
            ' are skipped. Otherwise copying starts right after the 6-byte prefix.
            mpeg1 = (check(pos + 6) And 128) = 0
            start = pos + 6 + IIf(mpeg1 = False, 3 + (check(pos + 8) And 255), 0)
            Dim size As Integer = length - IIf(mpeg1 = False, 3 + (check(pos + 8) And 255), 0)
            ' Example: an MPEG2 packet with length 2028 and header_data_length 5 copies 2020 bytes
            ' from pos+14, then moves pos on by 2034. A negative size or a copy past the buffer
            ' end stops the walk.
            If size < 0 OrElse start + size > check.Length Then Exit While
            ms.Write(check, start, size)
            pos += (length + 6)
        End While
        Return ms.ToArray
    End Function

    ''' <summary>
    ''' Demultiplexes a program stream from start up to offset 500000 into one ScanObject per stream
    ''' key, then analyses each collected stream. Unmatched bytes advance by one, so the walk
    ''' resynchronises on the next start code.
    ''' </summary>
    Private Sub loadMPG2(ByVal check() As Byte, ByVal start As Integer, ByVal vdr As Boolean, ByVal VideoFormat As VideoFormatType)
        Dim i As Integer
        Dim id, length As Integer
        Dim key As String
        Dim stream As ScanObject
        Dim streams As New Specialized.ListDictionary
        length = 1
        i = start
        While i < 500000
            If check(i) = &H0 AndAlso check(i + 1) = &H0 AndAlso check(i + 2) = &H1 Then
                id = 255 And check(i + 3)
                key = CStr(id)
                If id = &HBA Then
                    ' Pack headers are stepped over as 12 bytes for MPEG1 and 14 bytes for MPEG2.
                    length = IIf(((&HC0 And check(i + 4)) = &H0), 12, 14)
                ElseIf ((&HF0 And id) = &HE0) Then
                    ' With nullpacket set, video packets are always stepped by 2048 bytes;
                    ' otherwise the step is 6 plus the length field.
                    length = IIf(nullpacket, 2048, 6 + (((check(i + 4) And 255) << 8) Or (check(i + 5) And 255)))
                    If streams.Contains(key) = False Then streams.Add(key, New ScanObject(id))
                    stream = CType(streams(key), ScanObject)
                    ' Only the video payload is kept. Example: header_data_length 5 and a
                    ' 2034-byte packet write 2020 bytes starting at i+14.
                    stream.write(check, i + 9 + (check(i + 8) And 255), length - 9 - (check(i + 8) And 255))
                ElseIf ((&HE0 And id) = &HC0) Then
                    length = 6 + (((check(i + 4) And 255) << 8) Or (check(i + 5) And 255))
                    If streams.Contains(key) = False Then streams.Add(key, New ScanObject(id))
                    stream = CType(streams(key), ScanObject)
                    ' Audio packets (ids 0xC0 to 0xDF) are stored whole, headers included, because
                    ' checkPES later parses them as PES packets.
                    stream.write(check, i, length)
                ElseIf id = &HBD Then
                    length = 6 + (((check(i + 4) And 255) << 8) Or (check(i + 5) And 255))
                    ' Private stream packets that match either test, on byte i+8 or on the nibble
                    ' at i+9+0x24, are stepped over without being stored.
                    If Not (check(i + 8) = &H24 OrElse Bitweise.RechtsOhne(check(i + 9 + &H24) And &HF0, 4) = &H1) Then
                        If Not vdr Then
                            ' Outside vdr mode, the substream byte after the PES header becomes
                            ' the key. header_data_length in the caller's array is raised by 4, so
                            ' loadPES later starts the payload 4 bytes later.
                            id = 255 And check(i + 9 + (check(i + 8) And 255))
                            key = CStr(id)
                            check(i + 8) = 4 + (255 And check(i + 8))
                        End If
                        If streams.Contains(key) = False Then streams.Add(key, New ScanObject(id))
                        stream = CType(streams(key), ScanObject)
                        stream.write(check, i, length)
                    End If
                ElseIf id = &HBB OrElse id = &HBC OrElse id = &HBE OrElse _
                    id = &HBF OrElse (id >= &HF0 AndAlso id <= &HFF) Then
                    ' Other system and padding stream ids are skipped by their length field and
                    ' never stored.
                    length = 6 + (((check(i + 4) And 255) << 8) Or (check(i + 5) And 255))
                Else
                    length = 1
                End If
            Else
                length = 1
            End If
            i += length
        End While
        ' Keys are decimal strings of stream ids; Int converts them back to decide video versus
        ' audio handling.
        For Each key In streams.Keys
            Dim y As Integer = Int(key)
            stream = CType(streams(key), ScanObject)
            If ((&HF0 And y) = &HE0) Then
                ' Any exception while analysing one stream is ignored, so a short or malformed
                ' stream cannot stop the remaining streams or the classification.
                Try
                    checkVid(stream.getData(), VideoFormat)
                Catch ex As Exception
                End Try
            Else
                Try
                    checkPES(stream.getData())
                Catch ex As Exception
                End Try
            End If
        Next
        streams.Clear()
    End Sub

    ''' <summary>
    ''' Walks PVA packets with an 8-byte header: the stream id is at byte 2 and a 16-bit length at
    ''' bytes 6 and 7. Payloads are collected per id, then id 1 is analysed as video and every other
    ''' id as audio.
    ''' </summary>
    Private Sub loadPVA(ByVal check() As Byte, ByVal pos As Integer)
        Dim length, id As Integer
        Dim key As String
        Dim stream As ScanObject
        Dim streams As New Specialized.ListDictionary
        While pos < 550000
            length = (check(pos + 6) And 255) << 8 Or (check(pos + 7) And 255)
            ' For id 1, the 0x10 bit of byte 5, passed through Bitweise.RechtsOhne with 4, is
            ' multiplied by 4 and added to the payload offset. The walk stops before a packet
            ' whose end would pass offset 700000.
            If pos + 8 + (Bitweise.RechtsOhne(check(pos + 5) And &H10, 4) * 4) + length > 700000 Then Exit While
            id = check(pos + 2) And 255
            ' The integer id is converted to its decimal string, so stream 1 is keyed "1", which
            ' the loop below relies on.
            key = id
            If streams.Contains(key) = False Then streams.Add(key, New ScanObject(id))
            stream = CType(streams(key), ScanObject)
            Select Case id
                Case 1
                    stream.write(check, pos + 8 + (Bitweise.RechtsOhne(check(pos + 5) And &H10, 4) * 4), length)
                Case Else
                    stream.write(check, pos + 8, length)
            End Select
            ' Every packet advances by 8 plus its length, whatever the id.
            pos += (8 + length)
        End While
        For Each key In streams.Keys

            stream = CType(streams(key), ScanObject)
            If key.Equals("1") Then
                Try
                    checkVid(stream.getData())
                Catch ex As Exception
                End Try
            Else
                Try
                    checkPES(stream.getData())
                Catch ex As Exception
                End Try
            End If
        Next
        streams.Clear()
    End Sub

    ''' <summary>
    ''' Looks in the first 8001 offsets for an audio (0xC0 to 0xDF) or private stream (0xBD) PES
    ''' packet whose length field lands on another start code. Once such a pair is found it returns
    ''' True, even if the payload parser adds no AudioInfo.
    ''' </summary>
    Private Function checkPES(ByVal check() As Byte) As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim payload As Byte()
        For i = 0 To 8000
            If check(i) = &H0 AndAlso check(i + 1) = &H0 AndAlso check(i + 2) = &H1 AndAlso _
                ((&HE0 And check(i + 3)) = &HC0 OrElse check(i + 3) = &HBD) Then
                j = i + 6 + ((check(i + 4) And &HFF) << 8 Or (check(i + 5) And &HFF))
                If check(j) = &H0 AndAlso check(j + 1) = &H0 AndAlso check(j + 2) = &H1 Then

                    ' MPEG audio needs only the same top three id bits in both packets, so any
                    ' 0xC0 to 0xDF ids pair up; private stream ids must match exactly.
                    If ((&HE0 And check(i + 3)) = &HC0 AndAlso (&HE0 And check(i + 3)) = (&HE0 And check(j + 3))) Then
                        MPEGAudio(loadPES(check, i))
                        Return True
                    ElseIf (check(i + 3) = &HBD AndAlso check(i + 3) = check(j + 3)) Then
                        payload = loadPES(check, i)
                        ' AC3 is tried first, and DTS only when AC3 finds nothing in the joined
                        ' payload.
                        If AC3Audio(payload) = False Then DTSAudio(payload)
                        Return True
                    End If
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Finds a subpicture unit by its two signature bytes, then cross-checks its control offsets
    ''' before reading the display area from the command list.
    ''' </summary>
    Private Function checkSup(ByVal check() As Byte) As Boolean
        Dim i, p, control, nextcontrol, lastcontrol, cmdstart, cmdend, x1, x2, y1, y2 As Integer
        For i = 0 To 10000
            If check(i) = &H53 AndAlso check(i + 1) = &H50 Then
                control = (check(i + 12) And 255) << 8 Or (check(i + 13) And 255)
                nextcontrol = (check(i + 12 + control) And 255) << 8 Or (check(i + 13 + control) And 255)
                lastcontrol = (check(i + 36 + control) And 255) << 8 Or (check(i + 37 + control) And 255)
                ' The second control word must be 24 above the first and equal to the word 24
                ' bytes after it. For example, control 0x0100 needs 0x0118 at i+268 and at i+292.
                If control = nextcontrol - 24 AndAlso nextcontrol = lastcontrol Then
                    cmdstart = i + 14 + control
                    cmdend = cmdstart + 24
                    For p = cmdstart To cmdend - 1
                        ' Cases are command byte minus 1. Each adds that command's operand count
                        ' to p, and the For's own step then moves past the command byte.
                        Select Case (check(p) And 255) - 1
                            Case 0
                                p += 1
                            Case 1
                                p += 24
                            Case 2, 3
                                p += 2
                            Case 5
                                p += 4
                            Case 4
                                ' Two packed 12-bit pairs: x1/x2 from three bytes and y1/y2 from
                                ' the next three. Bytes 00 02 CF give x1 = 0 and x2 = 719, so the
                                ' width is 720.
                                x1 = ((check(p + 1) And 255) << 4) Or Bitweise.RechtsOhne(check(p + 2) And &HF0, 4)
                                x2 = ((check(p + 2) And 15) << 8) Or (check(p + 3) And 255)
                                y1 = ((check(p + 4) And 255) << 4) Or Bitweise.RechtsOhne(check(p + 5) And &HF0, 4)
                                y2 = ((check(p + 5) And 15) << 8) Or (check(p + 6) And 255)
                                pics = "up.left x" & x1 & ",y" & y1 & " @ size " & (x2 - x1 + 1) & "*" & (y2 - y1 + 1)
                                Exit For
                            Case Else
                                Exit For
                        End Select
                    Next

                    ' Returns True once the control offsets agree, whether or not a coordinates
                    ' command was reached.
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    Private Function checkVid(ByVal check() As Byte) As Boolean
        ' Streams whose version is not known are reported as MPEG2.
        Return checkVid(check, VideoFormatType.MPEG2)
    End Function
    Private Function checkVid(ByVal check() As Byte, ByVal VideoFormat As VideoFormatType) As Boolean
        Dim i, j As Integer
        Dim ms As New MemoryStream
        ' Needs a sequence header start code 00 00 01 B3 followed 7 to 599 bytes later by a GOP
        ' start code 00 00 01 B8. The loop bound keeps every lookahead read, up to i+602, inside
        ' the array.
        For i = 0 To check.Length - 629
            If check(i) = &H0 AndAlso check(i + 1) = &H0 AndAlso check(i + 2) = &H1 AndAlso check(i + 3) = &HB3 Then
                For j = 7 To 599
                    If (check(i + j) = &H0 AndAlso check(i + j + 1) = &H0 AndAlso check(i + j + 2) = &H1 AndAlso check(i + j + 3) = &HB8) Then
                        hasVideo = True
                        Array.Copy(check, i, vbasic, 0, 12)
                        ' GetVideoInfo receives 20 bytes starting at the sequence header start
                        ' code.
                        ms.Write(check, i, 20)
                        m_videos.Add(m_videobuffer.GetVideoInfo(ms.ToArray, VideoFormat))
                        Return True
                    End If
                Next
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Confirms a transport stream by five sync bytes 188 apart. It then needs a packet that starts
    ''' a PMT section: payload only, pointer field 0, table id 2, and the section syntax bits set.
    ''' That section is gathered and its stream entries are registered in m_tsinfo.
    ''' </summary>
    Private Function checkPMT(ByVal check() As Byte) As Boolean
        Dim ms As New MemoryStream
        Dim i, a, PMT_pid, sectionlength, program_info_length, prog_nr, prog_pid, posi, streamtype As Integer
        Dim check2() As Byte
        For i = 0 To check.Length - 1000
            If check(i) = &H47 AndAlso check(i + 188) = &H47 AndAlso _
            check(i + 376) = &H47 AndAlso check(i + 564) = &H47 AndAlso _
            check(i + 752) = &H47 Then
                If check(i) = &H47 AndAlso check(i + 188) = &H47 AndAlso _
                check(i + 376) = &H47 Then
                    If (48 And check(i + 3)) = 16 AndAlso check(i + 4) = 0 AndAlso _
                    check(i + 5) = 2 AndAlso (240 And check(i + 6)) = 176 Then
                        ms.Write(check, i + 4, 184)
                        ' The PMT PID is the low 13 bits of bytes 1 and 2 of the packet header.
                        PMT_pid = (31 And check(i + 1)) << 8 Or (check(i + 2) And 255)
                        If ms.Length < 188 Then
                            ' Searches onward for a continuation packet with the same PID, payload
                            ' only, and no payload unit start bit. It appends one such 184-byte
                            ' payload, giving 368 bytes, before leaving the loop.
                            i += 188
                            While i < check.Length - 500
                                If check(i) = &H47 AndAlso check(i + 188) = &H47 AndAlso _
                                    check(i + 376) = &H47 Then
                                    If ((31 And check(i + 1)) << 8 Or (check(i + 2) And 255)) = PMT_pid AndAlso _
                                    (64 And check(i + 1)) = 0 AndAlso (48 And check(i + 3)) = 16 Then
                                        ms.Write(check, i + 4, 184)
                                        If ms.Length > 188 Then Exit While
                                    Else
                                        ' Together with the i += 1 below, this jumps one whole
                                        ' 188-byte packet.
                                        i += 187
                                    End If
                                End If
                                i += 1
                            End While
                        End If
                        ' check2 starts at the pointer field, so the table id is at 1, the 12-bit
                        ' section length at 2 and 3, and the program number at 4 and 5.
                        check2 = ms.ToArray
                        If check2.Length > 5 Then
                            prog_nr = (check2(4) And 255) << 8 Or (check2(5) And 255)
                            m_tsinfo.SID = prog_nr
                            m_tsinfo.PMT = PMT_pid
                        End If
                        sectionlength = (15 And check2(2)) << 8 Or (check2(3) And 255)
                        a = 8
                        posi = 8
                        ' Advances byte by byte until a byte whose top three bits are set. The
                        ' byte before it is read as the stream type, those 13 bits as the PID, and
                        ' one byte at a+4 as the descriptor length.
                        While a < sectionlength - 4 AndAlso a < check2.Length - 6
                            posi = a
                            If (224 And check2(a + 1)) = 224 Then
                                prog_pid = (31 And check2(a + 1)) << 8 Or (check2(a + 2) And 255)
                                streamtype = (255 And check2(a))
                                Select Case streamtype
                                    Case 1, 2
                                        ' End is the index of the last descriptor byte. Example: a
                                        ' = 13 with length 6 gives 23; descriptors are scanned
                                        ' from 18, and the next entry is looked for at 24.
                                        program_info_length = a + 4 + (255 And check2(a + 4))
                                        getIsoLanguage(check2, a + 5, program_info_length, prog_pid, 2)
                                        a = program_info_length
                                    Case 3, 4
                                        program_info_length = a + 4 + (255 And check2(a + 4))
                                        getIsoLanguage(check2, a + 5, program_info_length, prog_pid, 4)
                                        a = program_info_length
                                    Case &H80 To &H83, 6
                                        program_info_length = a + 4 + (255 And check2(a + 4))
                                        getIsoLanguage(check2, a + 5, program_info_length, prog_pid, 6)
                                        a = program_info_length
                                    Case Else
                                        a += 4 + (255 And check2(a + 4))
                                End Select
                                ' Guards against a negative position by going back to where this
                                ' entry was started.
                                If a < 0 Then a = posi
                            End If
                            a += 1
                        End While
                        Return True
                    Else
                        i += 187
                    End If
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Walks descriptor tag and length pairs from off up to end. A tag of 0x59 or 0x56 overrides
    ''' the stream-type hint and ends the walk; tag 5 advances by one byte only, and any other tag
    ''' is skipped using its length byte. The PID is then registered by the final type.
    ''' </summary>
    Private Sub getIsoLanguage(ByVal check() As Byte, ByVal off As Integer, ByVal [end] As Integer, ByVal pid As Integer, ByVal type As Integer)
        Dim a As Integer
        While off < [end] AndAlso off < check.Length()
            a = (check(off) And 255)
            If a = &H59 Then
                type = &H59
                Exit While
            ElseIf a = &H56 Then
                type = &H56
                Exit While
            ElseIf a = &H5 Then
            Else
                off += 1
                If off >= check.Length Then Exit While
                ' Example: a tag at off followed by length 4 moves off past the length byte and 4
                ' data bytes, and the += 1 below lands on the next tag.
                off += (check(off) And 255)
            End If
            off += 1
        End While
        Select Case type
            Case &H59
                m_tsinfo.AddPID(PIDType.Subpicture, pid)
            Case &H56
                m_tsinfo.AddPID(PIDType.Teletext, pid)
            Case 2
                m_tsinfo.AddPID(PIDType.Video, pid)
            Case 4
                m_tsinfo.AddPID(PIDType.Audio, pid)
            ' Stream-type hint 6, and any type not listed above, is registered as audio.
            Case Else
                m_tsinfo.AddPID(PIDType.Audio, pid)
        End Select
    End Sub

    ''' <summary>
    ''' Accumulates the bytes of one demultiplexed stream, identified by its stream id, so they can
    ''' be analysed once the walk is finished.
    ''' </summary>
    Private Class ScanObject
        Private buf As New MemoryStream
        Private id As Integer = 0
        Private type As Integer

        Public Sub New()
        End Sub

        Public Sub New(ByVal id As Integer)
            Me.id = id
        End Sub

        Public Function [getType]() As Integer
            Return type
        End Function

        Public Sub write(ByVal data() As Byte)
            buf.Write(data, 0, data.Length)
        End Sub

        Public Sub write(ByVal data() As Byte, ByVal offset As Integer, ByVal length As Integer)
            buf.Write(data, offset, length)
        End Sub

        Public Function getData() As Byte()
            buf.Flush()
            ' ToArray returns a new array holding every byte written so far.
            Return buf.ToArray
        End Function

        Public Sub reset()
            buf = Nothing
        End Sub
    End Class

End Class
