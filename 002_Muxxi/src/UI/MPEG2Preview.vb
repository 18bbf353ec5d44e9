' Previews an MPEG-2 file by driving an MPEG2Decoder and showing each frame it reports. SetFile
' must run before any button or the slider is used, since those handlers call the decoder
' directly. Requests go through DecodeFrame or SkipFrames, and the shown picture and frame counter
' change only in the FrameChanged handler. The shared running flag ends the play loop.
Namespace UI
Public Class MPEG2Preview

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' True while the play loop repeats; cleared by Stop, by closing the form and by SetFile.
    ''' </summary>
    Dim running As Boolean
    ''' <summary>
    ''' Frames shown since the last FPSTick tick.
    ''' </summary>
    Dim FPS As Integer = 0
    WithEvents MPEG2Decoder As MPEG2Decoder

    Sub SetFile(ByVal FileName As String)
        ' Close the previous file before the decoder is replaced.
        If Me.MPEG2Decoder IsNot Nothing Then Me.MPEG2Decoder.CloseMyMpegFile()
        Me.MPEG2Decoder = New MPEG2Decoder(FileName)
        ' When the decoder failed to initialize, no first frame is decoded.
        If Not (Me.MPEG2Decoder.IsInitialized) Then Return

        'Decode first Frame at start
        Me.MPEG2Decoder.DecodeFrame()
        Me.running = False

    End Sub

    Private Sub Command_GoTo_Click(ByVal sender As Object, ByVal eventArgs As EventArgs)
        Dim Position As Long
        Dim Answer As String = InputBox("New fileposition (in bytes!)?", "Set Filepointer to new position", 0)
        ' Cancel or an empty answer leaves the position as it is.
        If Not IsNumeric(Answer) Then Exit Sub
        Position = Answer
        Me.MPEG2Decoder.GoToPosition(Position)
        Me.MPEG2Decoder.DecodeFrame()
    End Sub

    Private Sub Command_NextFrame_Click(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles Command_NextFrame.Click
        Me.MPEG2Decoder.DecodeFrame()
    End Sub

    Private Sub Command_Play_Click(ByVal sender As Object, ByVal eventArgs As EventArgs)
        Me.running = True
        FPS = 0
        FPSTick.Interval = 1000
        FPSTick.Start()
        ' This loop holds the UI thread, so Stop and Close clicks are handled only through the
        ' DoEvents call in the FrameChanged handler.
        Do
            Me.MPEG2Decoder.DecodeFrame()
        Loop While Me.running
        FPSTick.Stop()
    End Sub

    Private Sub Command_Stop_Click(ByVal sender As Object, ByVal eventArgs As EventArgs)
        Me.running = False
    End Sub

    Private Sub ShowForm1_Closed(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles Me.Closed
        Me.running = False
        If Me.MPEG2Decoder IsNot Nothing Then
            Me.MPEG2Decoder.CloseMyMpegFile()
        End If
    End Sub

    Private Sub VideoPosition_Scroll(ByVal sender As Object, ByVal e As EventArgs) Handles VideoPosition.Scroll
        ' The slider spans 0 to 10000 of the file size: with FileSize 2,000,000 and Value 2500,
        ' the byte position is 500,000.
        Me.MPEG2Decoder.GoToPosition(Me.MPEG2Decoder.FileSize * (Me.VideoPosition.Value / 10000))
        Me.MPEG2Decoder.DecodeFrame()
    End Sub

    Private Sub FPSTick_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles FPSTick.Tick
        ' Shows the frames counted during the last 1000 ms interval in the title bar.
        Me.Text = CStr(FPS)
        FPS = 0
    End Sub

    Private Sub MPEG2Decoder_FrameChanged(ByVal sender As Object) Handles MPEG2Decoder.FrameChanged
        SuspendLayout()

        ' Any other ratio string keeps the current sizes. The form stays 80 pixels taller than the
        ' picture.
        Select Case Me.MPEG2Decoder.AspectRatio
            Case "4:3"
                Picture1.Height = 576
                Me.Height = 656
            Case "16:9"
                Picture1.Height = 405
                Picture1.Location = New Point(0, 0)
                Me.Height = 485
        End Select

        ' Inverse of the slider mapping in VideoPosition_Scroll.
        Me.VideoPosition.Value = (Me.MPEG2Decoder.Position / Me.MPEG2Decoder.FileSize) * 10000
        Me.Picture1.Image = Me.MPEG2Decoder.Picture


        FPS += 1
        ResumeLayout()
        Application.DoEvents()
    End Sub

    Private Sub Command_NextTenFrames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command_NextTenFrames.Click
        Me.MPEG2Decoder.SkipFrames(10)
    End Sub
End Class
End Namespace
