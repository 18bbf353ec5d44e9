''' <summary>
''' Holds the Muxxi.Data.Video being shown. Assigning a video that Object.Equals finds different
''' replaces it and calls Refresh, which only repaints through the base control.
''' </summary>
<System.ComponentModel.DesignerCategory("Code")> _
Public Class VideoView

#Region " Member Variables "

    Private m_video As New Muxxi.Data.Video

#End Region

#Region " Properties "

    Public Property Video() As Muxxi.Data.Video
        Get
            Return m_video
        End Get
        Set(ByVal value As Muxxi.Data.Video)
            If Not Object.Equals(m_video, value) Then
                m_video = value
                Refresh()
            End If
        End Set
    End Property

#End Region

#Region " Methods "

    Public Overrides Sub Refresh()
        MyBase.Refresh()
    End Sub

#End Region

End Class
