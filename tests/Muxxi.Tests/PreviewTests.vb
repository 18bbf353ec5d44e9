Imports Muxxi.UI

Public Class PreviewTests
    Private Shared Function Preview(ByVal FileName As String) As MPEG2Preview
        Program.Load()
        Dim Form As New MPEG2Preview
        Form.Show()
        Form.SetFile(FileName)
        Return Form
    End Function

    ''' <summary>
    ''' What the preview's picture box draws on the screen.
    ''' </summary>
    Private Shared Function Shown(ByVal Form As MPEG2Preview) As Bitmap
        ' DrawToBitmap renders the control as displayed, scaling included, so the pixel checks see
        ' what the box shows rather than Picture1.Image itself.
        Dim Screen As New Bitmap(Form.Picture1.Width, Form.Picture1.Height)
        Form.Picture1.DrawToBitmap(Screen, New Rectangle(Point.Empty, Screen.Size))
        Return Screen
    End Function

    <Fact>
    Sub PreviewShowsTheFirstFrameAtItsSizeAndAspectRatio()
        Dim Folder As String = NewFolder()
        ' Using disposes each form after its checks, so the next call to Preview works with a new
        ' form.
        Using Form As MPEG2Preview = Preview(Media.Video(Folder & "/v.mpv"))
            Assert.Equal(New Size(720, 576), Form.Picture1.Image.Size)
            Assert.Equal(576, Form.Picture1.Height)
            Dim Frame As Bitmap = Shown(Form)
            ' Colour bars, top rows: grey on the left, yellow next to it.
            Dim Grey As Color = Frame.GetPixel(40, 100)
            Dim Yellow As Color = Frame.GetPixel(150, 100)
            Assert.InRange(Grey.R - Grey.B, -20, 20)
            Assert.True(Yellow.R > 150 AndAlso Yellow.G > 150 AndAlso Yellow.B < 80, Yellow.ToString)
        End Using
        Using Form As MPEG2Preview = Preview(Media.Video(Folder & "/w.mpv", 3))
            ' The image stays 720x576 for both streams. The box height follows the aspect: 576 for
            ' 4:3, and 720 × 9 / 16 = 405 for aspect 3 (16:9).
            Assert.Equal(405, Form.Picture1.Height)
        End Using
    End Sub

    <Fact>
    Sub FramesStepOnAndTheSliderSeeks()
        Dim Folder As String = NewFolder()
        Using Form As MPEG2Preview = Preview(Media.Ramp(Folder & "/v.mpv"))
            ' The slider value must rise after one frame and again after ten more, so stepping
            ' moves forward through the stream.
            Dim First As Integer = Form.VideoPosition.Value
            Form.Command_NextFrame.PerformClick()
            Dim Second As Integer = Form.VideoPosition.Value
            Form.Command_NextTenFrames.PerformClick()
            Assert.True(First < Second AndAlso Second < Form.VideoPosition.Value, String.Format("{0} {1} {2}", First, Second, Form.VideoPosition.Value))

            Form.VideoPosition.Value = 5000
            ' Setting Value raises no Scroll event, so OnScroll is invoked by reflection to run
            ' the seek handler as a drag of the slider would.
            GetType(TrackBar).GetMethod("OnScroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Form.VideoPosition, New Object() {EventArgs.Empty})
            Assert.InRange(Form.VideoPosition.Value, 5000, 8000)
            ' The first frame after the seek is one of the second second, lighter than grey 116.
            Assert.InRange(CInt(Shown(Form).GetPixel(360, 288).G), 116, 255)
        End Using
    End Sub

    <Fact>
    Sub FileThatDoesNotOpenLeavesThePreviewEmpty()
        Dim FileName As String = NewFolder() & "/x.mpv"
        File.WriteAllText(FileName, "no video")
        Using Form As MPEG2Preview = Preview(FileName)
            ' A file that does not open leaves Picture1.Image as Nothing instead of throwing.
            Assert.Null(Form.Picture1.Image)
        End Using
    End Sub
End Class
