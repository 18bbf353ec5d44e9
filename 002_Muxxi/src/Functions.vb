' Shared helpers for cleaning file names, listing a directory's files and folders in sorted order,
' and timing. GetVideoFile reads the extension of Movie.Video.FullPath to set Movie.InputType. It
' then looks in the same folder for numbered .mpv parts and hands each path it finds to the movie
' through SetVideoFile. The path must be set on Movie.Video before the call, and failure comes
' back as False.
Imports Muxxi.Data

Public Class Functions
#Region "Life-Time"
#End Region
#Region "Perfomance & Functions"
    Public Shared Function GetLegalFilename(ByVal FileName As String) As String
        ' Each of the nine characters in a becomes an underscore, e.g. "a:b?c" gives "a_b_c".
        Dim i As Char, a() As Char = {"\"c, "/"c, "*"c, ":"c, "?"c, ChrW(34), "<"c, ">"c, "|"c}
        For Each i In a
            FileName = Replace(FileName, i, "_")
        Next
        Return FileName
    End Function

    Public Shared Function GetFiles(ByVal di As System.IO.DirectoryInfo, ByVal searchMask As String) As String()
        ' The mask is split on ';' and each part is trimmed, so "*.mpv; *.mp2" runs two searches.
        ' A file matching both appears twice, and the combined list is sorted with the default
        ' string comparer.
        Dim s() As String = Split(searchMask, ";")
        With New System.Collections.ArrayList
            For Each ss As String In s
                For Each file As System.IO.FileInfo In di.GetFiles(ss.Trim)
                    .Add(file.FullName)
                Next
            Next
            .Sort()
            GetFiles = CType(.ToArray(GetType(String)), String())
        End With
    End Function

    Public Shared Function GetFolders(ByVal di As System.IO.DirectoryInfo) As String()
        With New System.Collections.ArrayList
            For Each Directory As System.IO.DirectoryInfo In di.GetDirectories
                ' The equality test keeps only folders whose attributes are exactly Directory, so
                ' hidden, read-only or system folders are left out.
                If Directory.Attributes = System.IO.FileAttributes.Directory Then
                    .Add(Directory.FullName)
                End If
            Next
            .Sort()
            GetFolders = CType(.ToArray(GetType(String)), String())
        End With
    End Function

    ' Bestimmt anhand eines Videopfades den Projekttyp und die
    ' Anzahl der erwarteden Input-Files
    Public Shared Function GetVideoFile(ByVal Movie As Movie) As Boolean
        Dim Infiles() As System.IO.FileInfo

        ' Videofile darf kein Verzeichnis sein
        If System.IO.Directory.Exists(Movie.Video.FullPath) Then
            ' Return Nothing in a Boolean function yields False, which Main treats as failure.
            Console.WriteLine("Bitte geben Sie einen Dateinamen und keinen Pfad an!", Images.Icon.Error) : Console.WriteLine("-i " & Movie.Video.FullPath, Images.Icon.None)
            Return Nothing
        End If

        Dim Infodir As New System.IO.DirectoryInfo(New System.IO.FileInfo(Movie.Video.FullPath).DirectoryName)
        Dim VFile As String = System.IO.Path.GetFileNameWithoutExtension(Movie.Video.FullPath)
        ' Drops the last three characters of the base name, e.g. "Film_01.mpv" gives "Film", which
        ' the masks below widen to patterns such as "Film*_0.mpv".
        VFile = Left(VFile, VFile.Length - 3)
        Dim Ext As String = System.IO.Path.GetExtension(Movie.Video.FullPath).ToLower

        ' Eingabeformat bestimmen
        If Ext = ".mpv" Then
            Movie.InputType = InputType.ES

        ElseIf Ext = ".vpes" Then
            Movie.InputType = InputType.PES

        ElseIf Ext = ".mpg" OrElse Ext = ".ts" Then
            Movie.InputType = InputType.MPG

        End If

        ' Anzahl der Input-Files bestimmen
        Select Case Movie.InputType
            Case InputType.PES
                Infiles = Infodir.GetFiles(VFile & "*_00.mpv")
            Case InputType.ES
                Infiles = Infodir.GetFiles(VFile & "*_0.mpv")
            Case InputType.MPG
                Infiles = Infodir.GetFiles(VFile & "*.mpv")
            Case Else
                Return Nothing
        End Select

        ' With no parts on disk, ES and PES fall back to the given path as the single video file,
        ' while MPG fails.
        If Infiles.Length = 0 Then
            If Movie.InputType = InputType.MPG Then : Return Nothing : End If
            Movie.SetVideoFile = Movie.Video.FullPath
        Else
            ' Found parts switch the type to its PX_ form, and each PX_ form uses the same mask as
            ' its base type.
            Select Case Movie.InputType
                Case InputType.PES : Movie.InputType = InputType.PX_PES
                Case InputType.ES : Movie.InputType = InputType.PX_ES
                Case InputType.MPG : Movie.InputType = InputType.PX_MPG
            End Select
            ' Anzahl der Input-Files bestimmen
            Select Case Movie.InputType
                Case InputType.PES, InputType.PX_PES
                    Infiles = Infodir.GetFiles(VFile & "*_00.mpv")
                Case InputType.ES, InputType.PX_ES
                    Infiles = Infodir.GetFiles(VFile & "*_0.mpv")
                Case InputType.PX_MPG
                    Infiles = Infodir.GetFiles(VFile & "*.mpv")
            End Select
            For Each File As System.IO.FileInfo In Infiles
                Movie.SetVideoFile = File.FullName
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns the time elapsed since StartTime as a TimeSpan string, e.g. a start 65.5 seconds ago
    ''' gives "00:01:05.5000000".
    ''' </summary>
    Public Shared Function EndTime(ByVal StartTime As Date) As String
        Return (Now.Subtract(StartTime)).ToString
    End Function
#End Region
End Class
