''' <summary>
''' Prints what ScanFile finds in each file given on the command line.
''' </summary>
Module ScanExample
    ''' <summary>
    ''' A new ScanFile is built for each argument, so nothing found in one file carries over to the
    ''' next; an empty argument list prints nothing.
    ''' </summary>
    Sub Main(ByVal Args() As String)
        For Each FileName As String In Args
            Dim Scan As New ScanFile(FileName)
            ' The text " (PES)" is added after the file type only when IsPES is set.
            Console.WriteLine("{0}: {1}{2}", FileName, Scan.FileType, IIf(Scan.IsPES, " (PES)", ""))
            For Each Video As VideoInfo In Scan.Videos
                Console.WriteLine("  Video: {0}", Video)
            Next
            For Each Audio As AudioInfo In Scan.Audios
                Console.WriteLine("  Audio: {0}", Audio)
            Next
            If Scan.FileType = FileType.TransportStream Then
                Console.WriteLine("  SID {0}, PMT {1}, video PIDs {2}, audio PIDs {3}", Scan.TSInfo.SID, Scan.TSInfo.PMT, _
                    String.Join(",", Scan.TSInfo.VideoPIDs()), String.Join(",", Scan.TSInfo.AudioPIDs()))
            End If
        Next
    End Sub
End Module
