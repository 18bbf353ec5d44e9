''' <summary>
''' User control that holds a Data.Menu and shows its background file in a text box, refreshing
''' whenever a different menu is assigned.
''' </summary>
Public Class MenuView
    Inherits System.Windows.Forms.UserControl

    Private m_menu As New Data.Menu

    Public Property Menu() As Data.Menu
        Get
            Return m_menu
        End Get
        Set(ByVal value As Data.Menu)
            ' Assigning a menu equal to the current one skips the refresh.
            If Not m_menu.Equals(value) Then
                m_menu = value
                Refresh()
            End If
        End Set
    End Property

    Public Overrides Sub Refresh()
        MyBase.Refresh()
        txtBackground.Text = Menu.BackgroundFile

    End Sub


End Class
