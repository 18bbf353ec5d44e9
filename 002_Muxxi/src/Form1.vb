' Shows details for the item picked in the project tree. A menu goes to the menu view, and a movie
' goes to the movie view. A video or audio selection also goes to the movie view, bound to its
' parent movie. ShowDetails swaps the details panel's child, and the spinner sets the tree's
' ShowProjects.
Imports Muxxi.Data

Public Class Form1

    Private Sub ProjectStructure1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProjectStructure1.SelectionChanged
        If TypeOf ProjectStructure1.SelectedItem Is Menu Then
            MenuView.Menu = ProjectStructure1.SelectedItem
            ShowDetails(MenuView)
        ElseIf TypeOf ProjectStructure1.SelectedItem Is Movie Then
            MovieView.Movie = ProjectStructure1.SelectedItem
            ShowDetails(MovieView)
        ElseIf TypeOf ProjectStructure1.SelectedItem Is Video Then
            MovieView.Movie = DirectCast(ProjectStructure1.SelectedItem, Video).Movie
            ShowDetails(MovieView)
        ElseIf TypeOf ProjectStructure1.SelectedItem Is Audio Then
            MovieView.Movie = DirectCast(ProjectStructure1.SelectedItem, Audio).Movie
            ShowDetails(MovieView)
        End If
    End Sub
    Private Sub ShowDetails(ByVal Control As Control)
        ' When the view is already shown, the panel is left alone, so only its bound item changes.
        ' The suspend/resume pair lays out the clear and add once.
        If Not Details.Contains(Control) Then
            SuspendLayout()
            Details.Controls.Clear()
            Details.Controls.Add(Control)
            ResumeLayout()
        End If
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        ProjectStructure1.ShowProjects = NumericUpDown1.Value
    End Sub
End Class
