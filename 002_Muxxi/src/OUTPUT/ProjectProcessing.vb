' Runs one external authoring tool per call, logging a banner, the arguments and every output line
' to Out and turning known messages into LogDialog entries and progress. Start launches the
' process with redirected streams, reads it on a background thread in Readline, and pumps the UI
' until the process has exited and its output is drained. Readline hands each line through
' LogDialog.Invoke to the handler picked by ProcessType, so handlers run on the UI thread; a
' handler that sets Status to Error makes Start kill the process. Out must be open before Start is
' called.
Namespace OUTPUT
Public Class ProjectProcessing
   Public Enum Type
      dvdauthor
      jpeg2yuv
      mpeg2enc
      mplex
      spumux
      udrec
   End Enum
   Private Delegate Sub WriteLine(ByVal strLine As String)
   Public Shared LOGFile As String
   Public Shared Out As System.IO.StreamWriter

   ''' <summary>
   ''' Set by Start and read by Readline on the reader thread; each Start disposes and replaces the
   ''' previous process.
   ''' </summary>
   Private Shared WorkingProcess As Diagnostics.Process
   Private Shared ProcessType As Type
   ''' <summary>
   ''' True from the first "STAT: fixing VOBU" line until "STAT: fixed", so the info entry appears
   ''' once per fixing phase.
   ''' </summary>
   Private Shared FixingVOBU As Boolean = False
   ''' <summary>
   ''' Reference point for udrec times, set by the first video resync and by each split; Start does
   ''' not reset it.
   ''' </summary>
   Private Shared Starttime As System.TimeSpan
   ''' <summary>
   ''' Number of video resync lines in the current run, reset by Start.
   ''' </summary>
   Private Shared Resync As Short

#Region " Start "
   ''' <summary>
   ''' Blocks until the tool has exited or been killed and every output line has been handled. For
   ''' the cmd.exe cases Arguments goes unchanged to cmd.exe, so it must carry the command to run.
   ''' </summary>
   Public Shared Sub Start(ByVal Arguments As String, ByVal Process As Type)
      If WorkingProcess IsNot Nothing Then WorkingProcess.Dispose()
      WorkingProcess = New System.Diagnostics.Process
      ProcessType = Process

      With WorkingProcess.StartInfo
         Out.WriteLine()
         Out.WriteLine()
         Select Case Process
            Case Type.dvdauthor
               Out.WriteLine("------------------------------------------------------------------")
               Out.WriteLine("                          DVDAuthor LOG")
               Out.WriteLine("------------------------------------------------------------------")
               Out.WriteLine()
               .FileName = "dvdauthor"
            Case Type.jpeg2yuv
               Out.WriteLine("------------------------------------------------------------------")
               Out.WriteLine("                          jpeg2yuv LOG")
               Out.WriteLine("------------------------------------------------------------------")
               Out.WriteLine()

               .FileName = "cmd.exe"
            Case Type.mpeg2enc
               Out.WriteLine("------------------------------------------------------------------")
               Out.WriteLine("                          mpeg2enc LOG")
               Out.WriteLine("------------------------------------------------------------------")
               Out.WriteLine()

               .FileName = "cmd.exe"
            Case Type.mplex
               Out.WriteLine("------------------------------------------------------------------")
               Out.WriteLine("                           MPLEX LOG")
               Out.WriteLine("------------------------------------------------------------------")
               Out.WriteLine()

               .FileName = "mplex"
            Case Type.spumux
               Out.WriteLine("------------------------------------------------------------------")
               Out.WriteLine("                           spumux LOG")
               Out.WriteLine("------------------------------------------------------------------")
               Out.WriteLine()

               .FileName = "cmd.exe"
            Case Type.udrec
               Out.WriteLine("------------------------------------------------------------------")
               Out.WriteLine("                  Konvertierung von PES in ES")
               Out.WriteLine("------------------------------------------------------------------")
               Out.WriteLine()
               .FileName = "Udrec"
         End Select

         .Arguments = Arguments
         .WorkingDirectory = System.Windows.Forms.Application.StartupPath
         .UseShellExecute = False
         .RedirectStandardOutput = True
         .RedirectStandardError = True
         .RedirectStandardInput = True
         .CreateNoWindow = True
      End With

      Out.WriteLine(Arguments)
      Out.WriteLine()
      Out.WriteLine()

      WorkingProcess.Start()
      Resync = 0

      Dim Read As New System.Threading.Thread(AddressOf Readline)
      Read.IsBackground = True
      Read.Start()
      ' Polls every 100 ms; DoEvents keeps the dialog responsive so its Status can change. Abort
      ' or Error kills a still-running process; the loop ends once the process has exited.
      Do
         System.Windows.Forms.Application.DoEvents()
         If LOG.LogDialog.Status = ProcessStatusEnum.Abort OrElse LOG.LogDialog.Status = ProcessStatusEnum.Error Then
            If WorkingProcess.HasExited = False Then
               WorkingProcess.Kill()
            End If
            Exit Do
         End If
         If WorkingProcess.HasExited Then
            Exit Do
         End If
         System.Threading.Thread.Sleep(100)
      Loop
      ' The reader blocks in LogDialog.Invoke until the UI thread runs the handler, so messages
      ' must keep being pumped while it drains the remaining output; a bare Join here could wait
      ' forever.
      While (Read.IsAlive)
         Application.DoEvents()
         Threading.Thread.Sleep(100)
      End While
      Read.Join()
      System.Windows.Forms.Application.DoEvents()
   End Sub

   Private Shared Sub Readline()
      Dim Reader As IO.StreamReader

      ' udrec reports on standard output; every other tool is read from standard error.
      If ProcessType = Type.udrec Then
         Reader = WorkingProcess.StandardOutput
      Else
         Reader = WorkingProcess.StandardError
      End If
      Dim strLine As String = Reader.ReadLine
      Try
         ' A length is never negative, so the loop ends only through an exception, when ReadLine
         ' returns Nothing at end of stream. The empty Catch then ends the thread quietly. A
         ' handler that fails on a line does not end the reading.
         Do Until strLine Is Nothing
            Try
            ' Invoke runs the handler synchronously on the dialog's thread; an exception from the
            ' handler returns through Invoke and the inner Catch drops it, so only that line is
            ' skipped.
            Select Case ProcessType
               Case Type.dvdauthor
                  Dim DvdauthorWriter As New WriteLine(AddressOf Dvdauthor)
                  LOG.LogDialog.Invoke(DvdauthorWriter, New Object() {strLine})
               Case Type.jpeg2yuv
                  Dim Jpeg2yuvWriter As New WriteLine(AddressOf Jpeg2yuv)
                  LOG.LogDialog.Invoke(Jpeg2yuvWriter, New Object() {strLine})
               Case Type.mpeg2enc
                  Dim Mpeg2encWriter As New WriteLine(AddressOf Mpeg2enc)
                  LOG.LogDialog.Invoke(Mpeg2encWriter, New Object() {strLine})
               Case Type.mplex
                  Dim MplexWriter As New WriteLine(AddressOf Mplex)
                  LOG.LogDialog.Invoke(MplexWriter, New Object() {strLine})
               Case Type.spumux
                  Dim SpumuxWriter As New WriteLine(AddressOf Spumux)
                  LOG.LogDialog.Invoke(SpumuxWriter, New Object() {strLine})
               Case Type.udrec
                  Dim UdrecWriter As New WriteLine(AddressOf Udrec)
                  LOG.LogDialog.Invoke(UdrecWriter, New Object() {strLine})
            End Select
            Catch
            End Try
            strLine = Reader.ReadLine
         Loop
      Catch
      End Try
   End Sub
#End Region

#Region " udrec methoden "
   ''' <summary>
   ''' Parses udrec lines by position: characters 10 to 20 hold a time, the message starts at
   ''' character 23, and Command is everything from character 10 on.
   ''' </summary>
   Private Shared Sub Udrec(ByVal strLine As String)
      Dim Command As String
      Dim Message As String
      Out.WriteLine(strLine)
      Command = Mid(strLine, 10)
      Message = Mid(strLine, 23)
      ' The first resync of a run only sets the reference; from the second on, each is logged as
      ' an error with its offset from it.
      If Message = "video resync" Then
         Resync += 1S
         Dim FehlerZeit As System.TimeSpan = GetTimespan(Mid(strLine, 10, 11))
         If Resync > 1 Then
            LOG.WriteLine(GetTime(Starttime, FehlerZeit) & " Video Resync", Images.Icon.Error)
         Else
            Starttime = FehlerZeit
         End If
      ElseIf Message = "video split" Then
         Dim FehlerZeit As System.TimeSpan = GetTimespan(Mid(strLine, 10, 11))
         LOG.WriteLine(GetTime(Starttime, FehlerZeit) & " Video-Schnittpunkt gefunden, Zeit wird zurückgesetzt!", Images.Icon.Info)
         Starttime = FehlerZeit
      ElseIf Message = "audio split" Then
         Dim FehlerZeit As System.TimeSpan = GetTimespan(Mid(strLine, 10, 11))
         LOG.WriteLine(GetTime(Starttime, FehlerZeit) & " Audio-Schnittpunkt gefunden, Zeit wird zurückgesetzt!", Images.Icon.Info)
         Starttime = FehlerZeit
      ElseIf Message = "corrupt audio frame(s)" Then
         Dim FehlerZeit As System.TimeSpan = GetTimespan(Mid(strLine, 10, 11))
         LOG.WriteLine(GetTime(Starttime, FehlerZeit) & " Fehlerhafte Audio Frames", Images.Icon.Error)
      ElseIf Message.StartsWith("AC3 PES: sync block too long") Then
         Dim FehlerZeit As System.TimeSpan = GetTimespan(Mid(strLine, 10, 11))
         LOG.WriteLine(GetTime(Starttime, FehlerZeit) & " AC3 Sync Block zu lang", Images.Icon.Error)
      ElseIf Message.StartsWith("MP2 PES: sync block too long") Then
         Dim FehlerZeit As System.TimeSpan = GetTimespan(Mid(strLine, 10, 11))
         LOG.WriteLine(GetTime(Starttime, FehlerZeit) & " MP2 Sync Block zu lang", Images.Icon.Error)
      ElseIf Command.StartsWith("AC3 PES: sync block too long") Then
         LOG.WriteLine("AC3 Sync Block zu lang", Images.Icon.Error)
      ElseIf Command.StartsWith("MP2 PES: sync block too long") Then
         LOG.WriteLine("MP2 Sync Block zu lang", Images.Icon.Error)
      End If
   End Sub

   ''' <summary>
   ''' Gives the difference as hh:mm:ss,cc in hundredths; an end before the start counts as the next
   ''' day, so 23:59:50 to 00:00:10 gives "00:00:20,00". Whole days are not shown: 25 hours prints
   ''' as "01:00:00,00".
   ''' </summary>
   Private Shared Function GetTime(ByVal StartTime As System.TimeSpan, ByVal EndTime As System.TimeSpan) As String
      If System.TimeSpan.Compare(StartTime, EndTime) = 1 Then
         EndTime = EndTime.Add(System.TimeSpan.FromDays(1))
      End If
      Dim Result As System.TimeSpan = EndTime.Subtract(StartTime)
      Return Format(Result.Hours, "00") & ":" & _
             Format(Result.Minutes, "00") & ":" & _
             Format(Result.Seconds, "00") & "," & _
             Format(Result.Milliseconds \ 10, "00")
   End Function

   ''' <summary>
   ''' TimeSpan.Parse rejects an hour field of 24 or more, so the fallback moves whole days out of
   ''' the hours: "25:10:05" becomes Days 1, Hours 1, then "01.01:10:05".
   ''' </summary>
   Private Shared Function GetTimespan(ByVal Time As String) As System.TimeSpan
      Dim STime() As String
      Dim Days As Short
      Dim Hours As Short
      Try
         GetTimespan = System.TimeSpan.Parse(Time)
      Catch
         STime = Time.Split(":"c)
         Days = STime(0) \ 24
         Hours = STime(0) Mod 24
         Time = String.Format("{0:d2}.{1:d2}:{2}:{3}", Days, Hours, STime(1), STime(2))
         GetTimespan = System.TimeSpan.Parse(Time)
      End Try

   End Function
#End Region

#Region " Mplex methoden "
   ''' <summary>
   ''' Only this exact message is recognised; it sets Status to Error so Start kills mplex.
   ''' </summary>
   Private Shared Sub Mplex(ByVal strLine As String)
      Out.WriteLine(strLine)
      Select Case strLine
         Case "**ERROR: [???] Unrecogniseable file(s)... exiting."
            LOG.EmptyLine()
            LOG.WriteLine("Die angegebenen Dateien können nicht verarbeitet werden!", Images.Icon.Error)
            LOG.LogDialog.Status = ProcessStatusEnum.Error
      End Select
   End Sub
#End Region

#Region " Jpeg2Yuv methoden "
   Private Shared Sub Jpeg2yuv(ByVal strLine As String)
      Out.WriteLine(strLine)
   End Sub
#End Region

#Region " Mpeg2enc methoden "
   Private Shared Sub Mpeg2enc(ByVal strLine As String)
      Out.WriteLine(strLine)
   End Sub
#End Region

#Region " Spumux methoden "
   Private Shared Sub Spumux(ByVal strLine As String)
      Out.WriteLine(strLine)
   End Sub
#End Region

#Region " Dvdauthor methoden "
   ''' <summary>
   ''' Exact ERR texts are tested before the generic "ERR:" prefix, and each sets Status to Error so
   ''' Start kills dvdauthor. STAT lines set ProgressMax from the input size and ProgressValue from
   ''' the VOBU and fixing counts.
   ''' </summary>
   Private Shared Sub Dvdauthor(ByVal strLine As String)
      Out.WriteLine(strLine)

      Select Case strLine
         Case "ERR:  Error writing data"
            LOG.EmptyLine()
            LOG.WriteLine("Fehler beim schreiben der Daten!", Images.Icon.Error)
            LOG.LogDialog.Status = ProcessStatusEnum.Error
         Case "ERR: Audio pts moves backwards; please remultiplex input."
            LOG.EmptyLine()
            LOG.WriteLine("Audio Zeitstempel laufen rückwärts!", Images.Icon.Error)
            LOG.WriteLine("Bitte die Ausgangsdaten neu multiplexxen.", Images.Icon.None)
            LOG.LogDialog.Status = ProcessStatusEnum.Error
         Case Else
            If strLine.StartsWith("ERR:") Then
               LOG.EmptyLine()
               LOG.WriteLine("DVDauthor hat einen unbekannten Fehler verursacht!", Images.Icon.Error)
               LOG.WriteLine("Details entnehmen Sie bitte der LOG-Datei", Images.Icon.None)
               LOG.LogDialog.Status = ProcessStatusEnum.Error
            ElseIf strLine.StartsWith("STAT: Picking VTS") Then
               ' The last two characters of the line are appended to the entry.
               LOG.WriteLine("Erstelle VTS-Struktur " & Right(strLine, 2), Images.Icon.Info)
            ElseIf strLine.StartsWith("STAT: Processing") Then
               ' The path runs from character 18, after "STAT: Processing ", minus the last three
               ' characters: a 25-character line yields characters 18 to 22. Its size in MiB,
               ' rounded to Integer, becomes ProgressMax; 1,610,612,736 bytes gives 1536.
               Dim Input As String = Mid(strLine, 18, strLine.Length - 20)
               Dim size As Integer = New IO.FileInfo(Input).Length / 1024 / 1024
               LOG.LogDialog.ProgressMax = size
            ElseIf strLine.StartsWith("STAT: VOBU") Then
               Dim Stat() As String = strLine.Split(" "c)
               ' The fifth space-separated field minus its last three characters, converted to
               ' Short; the fixing lines below strip only two.
               Dim done As Short = Left(Stat(4), Stat(4).Length - 3)
               LOG.LogDialog.ProgressValue = done
            ElseIf strLine.StartsWith("STAT: fixing VOBU") Then
               If Not FixingVOBU Then
                  FixingVOBU = True
                  LOG.WriteLine("Fixiere VOBU", Images.Icon.Info)
               End If
               Dim Stat() As String = strLine.Split(" "c)
               Dim done As Short = Left(Stat(4), Stat(4).Length - 2)
               LOG.LogDialog.ProgressValue = done
            ElseIf strLine.StartsWith("STAT: fixed") Then
               FixingVOBU = False
               LOG.LogDialog.ProgressValue = 0
            ElseIf strLine = "INFO: dvdauthor creating table of contents" Then
               LOG.WriteLine("Erstelle IFO-Dateien", Images.Icon.Info)
            End If
      End Select
   End Sub
#End Region
End Class
End Namespace
