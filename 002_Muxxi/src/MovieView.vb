' Binds the form to one Data.Movie: Refresh copies VSplit and ASplit into two up-down controls,
' whose ValueChanged handlers write edits back as Int16, and a modal dialog edits the
' ChapterDialog string. Because Refresh sets the controls, it also fires those handlers, which
' write the same values straight back to the movie.
Imports Muxxi.UI
Public Class MovieView

	Public Sub New()
		MyBase.New()

		'Dieser Aufruf ist für den Windows Form Designer erforderlich.
		InitializeComponent()
	End Sub

	Private m_movie As Data.Movie = New Data.Movie()
	Public Property Movie() As Data.Movie
		Get
			Return m_movie
		End Get
		Set(ByVal Value As Data.Movie)
			' Assigning the movie that is already shown skips the refresh.
			If Not m_movie.Equals(Value) Then
				m_movie = Value
				Refresh()
			End If
		End Set
	End Property

	Public Overrides Sub Refresh()
		MyBase.Refresh()
		updVsplit.Value = Movie.VSplit
		updAsplit.Value = Movie.ASplit
	End Sub



	Private Sub updVsplit_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles updVsplit.ValueChanged
		Movie.VSplit = Convert.ToInt16(updVsplit.Value)
	End Sub

	Private Sub updAsplit_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles updAsplit.ValueChanged
		Movie.ASplit = Convert.ToInt16(updAsplit.Value)
	End Sub


	Private Sub btnOpenChapterlist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenChapterlist.Click
		Dim dlgChapterlist As New ChapterDialog
		dlgChapterlist.ChapterList = Movie.ChapterDialog
		If dlgChapterlist.ShowDialog = DialogResult.OK Then
			Movie.ChapterDialog = dlgChapterlist.ChapterList
			' txtChapterLength stays editable only while the chapter list is empty.
			If Movie.ChapterDialog = String.Empty Then
				txtChapterLength.Enabled = True
			Else
				txtChapterLength.Enabled = False
			End If
		End If
		dlgChapterlist.Dispose()
	End Sub

End Class
