Namespace UI
    ''' <summary>
    ''' A Button that shows one image. A button of FlatStyle System draws no image, so SetImage
    ''' switches it to Standard; a disabled button draws its image greyed by itself.
    ''' </summary>
    Public Class ImageButton
        Inherits Button

        Public Enum Alignment
            Center
        End Enum

        Private m_themedimage As Image
        Private m_generatedisabledimage As Boolean

        Public Property ThemedImage() As Image
            Get
                Return m_themedimage
            End Get
            Set(ByVal Value As Image)
                m_themedimage = Value
            End Set
        End Property

        Public Property GenerateDisabledImage() As Boolean
            Get
                Return m_generatedisabledimage
            End Get
            Set(ByVal Value As Boolean)
                m_generatedisabledimage = Value
            End Set
        End Property

        Public Sub SetImage(ByVal Image As Image, ByVal Alignment As Alignment)
            If FlatStyle = FlatStyle.System Then FlatStyle = FlatStyle.Standard
            Me.Image = Image
            ImageAlign = ContentAlignment.MiddleCenter
        End Sub
    End Class
End Namespace
