' Holds a Data.Audio instance, which starts as a new object, and exposes it through Audio.
' Assigning an instance that Object.Equals does not consider equal replaces it and calls Refresh.
' Refresh only performs the base control refresh.
Partial Public Class AudioView

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

    End Sub

#Region " Member "

    Private m_audio As New Data.Audio

#End Region

#Region " Eigenschaften "

    Public Property Audio() As Data.Audio
        Get
            Return Me.m_audio
        End Get
        Set(ByVal value As Data.Audio)
            If Not Object.Equals(Me.m_audio, value) Then
                Me.m_audio = value
                Refresh()
            End If
        End Set
    End Property

#End Region

#Region " Methoden "

    Public Overrides Sub Refresh()
        MyBase.Refresh()
    End Sub

#End Region

End Class
