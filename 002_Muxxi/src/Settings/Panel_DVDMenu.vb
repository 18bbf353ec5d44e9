' A settings panel for a project's DVD menu. It holds colours in the BackColor of five picture
' boxes, font names and sizes in text boxes, and layout values in private fields. Dialog handlers
' let the user edit these values. btnAlignment_Click copies the layout values and every movie's
' DVDText into a UI.DVDAlignDialog and writes them back on OK. btnPreview_Click draws a 720x576
' bitmap from the same values and shows it in a UI.ShowDVDMenu window. Both handlers read
' SelectedProject, and the preview also needs that project to have at least one movie.
Imports System.Windows.Forms
Imports System.Collections

Namespace Settings
Public Class Panel_DVDMenu
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The project whose Text becomes the menu title and whose Movies become the menu entries; it
    ''' is set by the constructor and can be replaced through SelectedProject.
    ''' </summary>
    Private m_SelectedProject As Data.Project
    ''' <summary>
    ''' Three-state horizontal placement of the movie entries: Checked centres them, Unchecked puts
    ''' them near, Indeterminate puts them far.
    ''' </summary>
    Private _CenterMovie As CheckState
    Private _FontStyle As FontStyle
    Private _FontStyleMovie As FontStyle
    Private _CenterTitle As CheckState
    ''' <summary>
    ''' Pixel positions inside the 720x576 preview bitmap. xTitleR and xMovieR are right edges, so
    ''' the text box width is xTitleR - xTitle or xMovieR - xMovie.
    ''' </summary>
    Private _xTitle, _yTitle, _xTitleR, _xMovie, _xMovieR, _yMovie, _MovieDistance, _ButtonHeight As Int16
    Private _AlignMovies, _ShowDVDTitle As Boolean
    ''' <summary>
    ''' Starts as True, so highlight bars appear in the preview until the alignment dialog turns
    ''' them off.
    ''' </summary>
    Private _ShowButtonsOnPreview As Boolean = True

#Region " SubClass (TitlesCollection)"

    ''' <summary>
    ''' One grid row per movie in the alignment dialog: Nr is the row number starting at 1, and
    ''' Titel is the editable DVD text. The property names Nr and Titel are also the keys used to
    ''' look up the grid's column styles.
    ''' </summary>
    Class TitlesCollection
        Dim _Nr As Integer
        Dim _Title As String

        Sub New(ByVal Nr As Integer, ByVal Title As String)
            _Nr = Nr
            _Title = Title
        End Sub

        Property Nr() As Integer
            Get
                Return _Nr
            End Get
            Set(ByVal Value As Integer)
                _Nr = Value
            End Set
        End Property

        Property Titel() As String
            Get
                Return _Title
            End Get
            Set(ByVal Value As String)
                _Title = Value
            End Set
        End Property
    End Class

#End Region

    ''' <summary>
    ''' Runs InitializeComponent before storing the project, so every text box and picture box
    ''' behind the properties exists from the start.
    ''' </summary>
    Public Sub New(ByVal SelectedProject As Data.Project)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        m_SelectedProject = SelectedProject
    End Sub

#Region " Properties "
#Region " General "
    Public Property SelectedProject() As Data.Project
        Get
            Return Me.m_SelectedProject
        End Get
        Set(ByVal Value As Data.Project)
            m_SelectedProject = Value
        End Set
    End Property

#End Region

#Region " DVD Menü "
    Public Property Background() As String
        Get
            Return txtBackground.Text
        End Get
        Set(ByVal Value As String)
            txtBackground.Text = Value
        End Set
    End Property

    Public Property BackgroundColor() As Color
        Get
            Return pbxBackgroundColor.BackColor
        End Get
        Set(ByVal Value As Color)
            pbxBackgroundColor.BackColor = Value
        End Set
    End Property

    Public Property TitleColor() As Color
        Get
            Return pbxTitleColor.BackColor
        End Get
        Set(ByVal Value As Color)
            pbxTitleColor.BackColor = Value
        End Set
    End Property

    Public Property ButtonColor() As Color
        Get
            Return pbxButtonColor.BackColor
        End Get
        Set(ByVal Value As Color)
            pbxButtonColor.BackColor = Value
        End Set
    End Property

    Public Property HighlightColor() As Color
        Get
            Return pbxHighlightColor.BackColor
        End Get
        Set(ByVal Value As Color)
            pbxHighlightColor.BackColor = Value
        End Set
    End Property

    Public Property SelectedColor() As Color
        Get
            Return pbxSelectedColor.BackColor
        End Get
        Set(ByVal Value As Color)
            pbxSelectedColor.BackColor = Value
        End Set
    End Property

    Public Property CenterMovie() As System.Windows.Forms.CheckState
        Get
            Return _CenterMovie
        End Get
        Set(ByVal Value As System.Windows.Forms.CheckState)
            _CenterMovie = Value
        End Set
    End Property

    Public Property FontArt() As String
        Get
            Return txtFont.Text
        End Get
        Set(ByVal Value As String)
            txtFont.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the text box through implicit conversion, so text that is not a number
    ''' throws when the getter runs.
    ''' </summary>
    Public Property FontSize() As Single
        Get
            Return txtFontSize.Text
        End Get
        Set(ByVal Value As Single)
            txtFontSize.Text = Value
        End Set
    End Property

    Public Property FontStyle() As System.Drawing.FontStyle
        Get
            Return _FontStyle
        End Get
        Set(ByVal Value As System.Drawing.FontStyle)
            _FontStyle = Value
        End Set
    End Property

    Public Property FontArtMovie() As String
        Get
            Return txtFontMovie.Text
        End Get
        Set(ByVal Value As String)
            txtFontMovie.Text = Value
        End Set
    End Property

    Public Property FontSizeMovie() As Single
        Get
            Return txtFontSizeMovie.Text
        End Get
        Set(ByVal Value As Single)
            txtFontSizeMovie.Text = Value
        End Set
    End Property

    Public Property FontStyleMovie() As System.Drawing.FontStyle
        Get
            Return _FontStyleMovie
        End Get
        Set(ByVal Value As System.Drawing.FontStyle)
            _FontStyleMovie = Value
        End Set
    End Property
#End Region

#Region " Titel "
    Public Property CenterTitle() As CheckState
        Get
            Return _CenterTitle
        End Get
        Set(ByVal Value As CheckState)
            _CenterTitle = Value
        End Set
    End Property
    Public Property xTitle() As Int16
        Get
            Return _xTitle
        End Get
        Set(ByVal Value As Int16)
            _xTitle = Value
        End Set
    End Property
    Public Property yTitle() As Int16
        Get
            Return _yTitle
        End Get
        Set(ByVal Value As Int16)
            _yTitle = Value
        End Set
    End Property
    Public Property xTitleR() As Int16
        Get
            Return _xTitleR
        End Get
        Set(ByVal Value As Int16)
            _xTitleR = Value
        End Set
    End Property
    Public Property xMovie() As Int16
        Get
            Return _xMovie
        End Get
        Set(ByVal Value As Int16)
            _xMovie = Value
        End Set
    End Property
    Public Property xMovieR() As Int16
        Get
            Return _xMovieR
        End Get
        Set(ByVal Value As Int16)
            _xMovieR = Value
        End Set
    End Property
    Public Property yMovie() As Int16
        Get
            Return _yMovie
        End Get
        Set(ByVal Value As Int16)
            _yMovie = Value
        End Set
    End Property
    Public Property MovieDistance() As Int16
        Get
            Return _MovieDistance
        End Get
        Set(ByVal Value As Int16)
            _MovieDistance = Value
        End Set
    End Property
    Public Property ButtonHeight() As Int16
        Get
            Return _ButtonHeight
        End Get
        Set(ByVal Value As Int16)
            _ButtonHeight = Value
        End Set
    End Property
    Public Property AlignMovies() As Boolean
        Get
            Return _AlignMovies
        End Get
        Set(ByVal Value As Boolean)
            _AlignMovies = Value
        End Set
    End Property
    Public Property ShowDVDTitle() As Boolean
        Get
            Return _ShowDVDTitle
        End Get
        Set(ByVal Value As Boolean)
            _ShowDVDTitle = Value
        End Set
    End Property
    Public Property ShowButtonsOnPreview() As Boolean
        Get
            Return Me._ShowButtonsOnPreview
        End Get
        Set(ByVal Value As Boolean)
            Me._ShowButtonsOnPreview = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored in the numeric up-down control, whose setter throws when the value lies outside the
    ''' control's Minimum..Maximum range.
    ''' </summary>
    Public Property PauseAfterTitle() As Int16
        Get
            Return CType(updPauseAfterTitle.Value, Int16)
        End Get
        Set(ByVal Value As Int16)
            updPauseAfterTitle.Value = Value
        End Set
    End Property
#End Region

#End Region

    ''' <summary>
    ''' One handler serves all five colour boxes. The clicked box's BackColor is the stored value
    ''' itself, so choosing a colour updates the matching property at once. Cancel leaves it
    ''' unchanged.
    ''' </summary>
    Private Sub ColorButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxSelectedColor.Click, pbxHighlightColor.Click, pbxBackgroundColor.Click, pbxButtonColor.Click, pbxTitleColor.Click
        Dim pbxColor As PictureBox = sender
        Dim ColorDialog As New ColorDialog

        ColorDialog.FullOpen = True
        ColorDialog.Color = pbxColor.BackColor
        If ColorDialog.ShowDialog = DialogResult.OK Then
            pbxColor.BackColor = ColorDialog.Color
        End If
    End Sub

    ''' <summary>
    ''' The chosen path is stored only as text. The file is opened later, when the preview is drawn.
    ''' </summary>
    Private Sub btnBackgroundImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBackground.Click
        Dim OpenFileDialog As New OpenFileDialog

        With OpenFileDialog
            .Filter = "Bilddateien (*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|Alle Dateien (*.*)|*.*"
            .Multiselect = False
            .RestoreDirectory = True
            .AddExtension = True
            .CheckFileExists = True
            .FileName = String.Empty
        End With
        If OpenFileDialog.ShowDialog = DialogResult.OK Then
            Background = OpenFileDialog.FileName
        End If
    End Sub

    ''' <summary>
    ''' Builds a Font from the current name, size and style so the dialog opens with the current
    ''' choice selected. A size that is not positive makes the Font constructor throw before the
    ''' dialog opens.
    ''' </summary>
    Private Sub btnFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFont.Click
        Dim fntDialog As New FontDialog
        Dim w_fntSize As Single = FontSize
        Dim w_fntStyle As System.Drawing.FontStyle = FontStyle
        Dim w_Font As New Font(FontArt, w_fntSize, w_fntStyle)

        fntDialog.Font = w_Font
        fntDialog.AllowScriptChange = False
        If fntDialog.ShowDialog = DialogResult.OK Then
            FontArt = fntDialog.Font.Name
            FontSize = fntDialog.Font.Size
            FontStyle = fntDialog.Font.Style
        End If
    End Sub

    ''' <summary>
    ''' Same flow as btnFont_Click, applied to the name, size and style of the movie entries.
    ''' </summary>
    Private Sub btnFontMovie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFontMovie.Click
        Dim fntDialog As New FontDialog
        Dim w_fntSize As Single = FontSizeMovie
        Dim w_fntStyle As System.Drawing.FontStyle = FontStyleMovie
        Dim w_fntArt As String = FontArtMovie
        Dim w_Font As New Font(w_fntArt, w_fntSize, w_fntStyle)

        fntDialog.Font = w_Font
        fntDialog.AllowScriptChange = False
        If fntDialog.ShowDialog = DialogResult.OK Then
            FontArtMovie = fntDialog.Font.Name
            FontSizeMovie = fntDialog.Font.Size
            FontStyleMovie = fntDialog.Font.Style
        End If
    End Sub

    ''' <summary>
    ''' Renders the menu: background, then the optional title, then one entry per movie, each with
    ''' an optional highlight bar. Every coordinate is in pixels of the 720x576 bitmap.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Dim ShowDVDMenu As New UI.ShowDVDMenu
        Dim x, y, ufy As Int16
        Dim TextArea As RectangleF
        Dim TextSize As SizeF
        ' All layout values and the bounds 576 and 570 below refer to this bitmap's size.
        Dim bmpBackground As New Bitmap(720, 576)
        bmpBackground.SetResolution(75, 80)
        Dim grfxDVD As Graphics = Graphics.FromImage(bmpBackground)
        Dim strFMT As System.Drawing.StringFormat
        grfxDVD.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        grfxDVD.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
        grfxDVD.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

        'Hintergrund auf DVD-Menü aufbringen
        If Not (Background = String.Empty) Then
            Try
                ' Loading from the path holds the file open until the Bitmap is disposed. Copying
                ' into a scaled 720x576 bitmap and disposing the original right away releases the
                ' file.
                Dim Original As New Bitmap(Background)

                Dim w_Background As New Bitmap(Original, 720, 576)
                Original.Dispose()
                w_Background.SetResolution(75, 80)
                grfxDVD.DrawImage(w_Background, 0, 0)
                w_Background.Dispose()
            Catch ex As Exception
                ' Any load or scale failure, such as a missing file or an unreadable format, shows
                ' this message and falls back to a plain fill in BackgroundColor.
                MsgBox("Hintergrunddatei: " & Background & vbCrLf & "nicht gefunden, oder nicht lesbar!", MsgBoxStyle.Critical, "Hintergrunddatei")
                grfxDVD.FillRectangle(New SolidBrush(BackgroundColor), 0, 0, 720, 576)
            End Try
        Else
            grfxDVD.FillRectangle(New SolidBrush(BackgroundColor), 0, 0, 720, 576)
        End If

        'DVD Title auf DVD-Menü aufbringen
        x = xTitle
        y = yTitle
        strFMT = New System.Drawing.StringFormat

        If ShowDVDTitle Then
            ' Maps the three-state CenterTitle onto both axes: Checked gives Center/Center,
            ' Unchecked gives Near/Near, Indeterminate gives Far/Far.
            Select Case CenterTitle
                Case CheckState.Checked
                    strFMT.Alignment = StringAlignment.Center
                    strFMT.LineAlignment = StringAlignment.Center
                Case CheckState.Unchecked
                    strFMT.Alignment = StringAlignment.Near
                    strFMT.LineAlignment = StringAlignment.Near
                Case CheckState.Indeterminate
                    strFMT.Alignment = StringAlignment.Far
                    strFMT.LineAlignment = StringAlignment.Far
            End Select
            ' Measures with the width limited to xTitleR - x, so a long title wraps and the
            ' measured height covers every line. GraphicsUnit.Pixel makes FontSize a size in
            ' bitmap pixels.
            TextSize = grfxDVD.MeasureString(SelectedProject.Text, New Font(FontArt, FontSize, FontStyle, GraphicsUnit.Pixel), xTitleR - x, strFMT)
            ' The layout rectangle is exactly as tall as the measured text, so LineAlignment
            ' places the text only within that height.
            TextArea = New RectangleF(x, y, xTitleR - x, TextSize.Height)
            grfxDVD.DrawString(SelectedProject.Text, New Font(FontArt, FontSize, FontStyle, GraphicsUnit.Pixel), New SolidBrush(TitleColor), TextArea, strFMT)
        End If

        'Movies auf DVD-Menü aufbringen
        x = xMovie
        y = yMovie
        ufy = 0
        ' Only the first movie's Text is measured, and that height drives the vertical centring
        ' below. A project with no movies makes this index fail. The For Each loop later reuses
        ' this same variable.
        Dim Movie As Data.Movie = SelectedProject.Movies(0)
        ' The StringFormat from the title is reused. NoWrap keeps each entry on one line, and the
        ' Select that follows replaces the title's alignment with the movie alignment.
        strFMT.FormatFlags = System.Drawing.StringFormatFlags.NoWrap
        Select Case CenterMovie
            Case CheckState.Checked
                strFMT.Alignment = StringAlignment.Center
                strFMT.LineAlignment = StringAlignment.Center
            Case CheckState.Unchecked
                strFMT.Alignment = StringAlignment.Near
                strFMT.LineAlignment = StringAlignment.Near
            Case CheckState.Indeterminate
                strFMT.Alignment = StringAlignment.Far
                strFMT.LineAlignment = StringAlignment.Far
        End Select

        'Aligniere
        'Hole Größe des Films
        TextSize = grfxDVD.MeasureString(Movie.Text, New Font(FontArtMovie, FontSizeMovie, FontStyleMovie, GraphicsUnit.Pixel))

        ' Centres the block of entries in the space between yMovie and the bottom edge. Example:
        ' yMovie 100, height 20, 3 movies, DVDMenu.MovieDistance 10 gives a total of 80, and y =
        ' 238 - 40 + 100 - 10 = 288.
        If AlignMovies Then
            Dim w_intMovieCount, w_GesamtHöhe As Int16
            ' The total height counts one text height per movie plus DVDMenu.MovieDistance between
            ' each pair. The loop below spaces entries using this control's MovieDistance and,
            ' outside the "Text" layout, ButtonHeight as well.
            w_intMovieCount = SelectedProject.Movies.Count
            'Berechne Gesamthöhe der Filme
            w_GesamtHöhe = CType((TextSize.Height * w_intMovieCount) + ((w_intMovieCount - 1) * DVDMenu.MovieDistance), Int16)
            'Berechne Start Position
            y = CType(((576 - y) / 2) - (w_GesamtHöhe / 2) + y - (TextSize.Height / 2), Int16)
        End If

        'Male Movies auf DVD-Menü
        For Each Movie In SelectedProject.Movies
            ' An empty DVDText is filled from Text and stays on the movie, even if the preview
            ' later stops early.
            If Movie.DVDText = "" Then Movie.DVDText = Movie.Text
            ' Re-measures each entry with its own text and the right-edge width. This height sets
            ' both the layout rectangle and the step to the next entry.
            TextSize = grfxDVD.MeasureString(Movie.DVDText, New Font(FontArtMovie, FontSizeMovie, FontStyleMovie, GraphicsUnit.Pixel), xMovieR - x, strFMT)
            TextArea = New RectangleF(x, y, xMovieR - x, TextSize.Height)
            grfxDVD.DrawString(Movie.DVDText, New Font(FontArtMovie, FontSizeMovie, FontStyleMovie, GraphicsUnit.Pixel), New SolidBrush(ButtonColor), TextArea, strFMT)

            ' Measures the full character range inside the same rectangle and format. This yields
            ' the bounds where the text was actually drawn, not the whole layout box.
            Dim rectRanges(0) As CharacterRange
            rectRanges(0) = New CharacterRange(0, Movie.DVDText.Length)
            strFMT.SetMeasurableCharacterRanges(rectRanges)
            Dim rectRegions As Region() = grfxDVD.MeasureCharacterRanges(Movie.DVDText, New Font(FontArtMovie, FontSizeMovie, FontStyleMovie, GraphicsUnit.Pixel), TextArea, strFMT)
            ' TextArea now holds the drawn text's bounds. Its Left becomes ufy, and its Width sets
            ' the width of the highlight bar.
            TextArea = rectRegions(0).GetBounds(grfxDVD)
            ufy = CType(TextArea.Left, Int16)
            ' When DVDMenu.ButtonLayout is "Text", only the text is drawn. Any other value also
            ' reserves a bar of height ButtonHeight just below the text.
            If DVDMenu.ButtonLayout = "Text" Then
                'Selektiere neue Y Position unter Text
                y = CType(y + TextSize.Height, Int16)
            Else
                'Male den Hintergrund nach dem Film Text
                'Selektiere neue Y Position unter Text
                y = CType(y + TextSize.Height, Int16)
                If ShowButtonsOnPreview Then
                    ' The bar starts at the text's left edge and lies under the entry. It is drawn
                    ' only when ShowButtonsOnPreview is True, but its space is reserved either
                    ' way.
                    TextArea = New RectangleF(ufy, y, TextArea.Width, ButtonHeight)
                    grfxDVD.FillRectangle(New SolidBrush(HighlightColor), TextArea)
                End If
            End If

            'Über spring Space zwischen Movies
            If DVDMenu.ButtonLayout = "Text" Then
                ' Step per entry: height + MovieDistance in the "Text" layout, otherwise height +
                ' MovieDistance + ButtonHeight. Example: height 20, distance 10, button 8 gives 30
                ' or 38 pixels.
                y = y + MovieDistance
            Else
                y = CType(y + (MovieDistance + ButtonHeight), Int16)
            End If
            ' Stops once a next entry would reach past 570 (576 minus a 6 px margin). The
            ' preview window is then not shown at all.
            If y + TextSize.Height > (576 - 6) AndAlso Movie IsNot SelectedProject.Movies(SelectedProject.Movies.Count - 1) Then
                ' Both the bitmap and the unshown window are disposed here because neither will be
                ' displayed.
                MsgBox("DVD-Menü kann wegen der Filmanzahl nicht erstellt werden!" & vbCrLf & vbCrLf & "Versuch mal eine kleinere Schrift.", MsgBoxStyle.OKOnly Or MsgBoxStyle.Information, "DVD-Menüvorschau")
                bmpBackground.Dispose() : ShowDVDMenu.Dispose()
                Exit Sub
            End If
        Next
        ' Ownership of the bitmap passes to the preview window, so it is not disposed here.
        ShowDVDMenu.pbxDVDMenu.BackgroundImage = bmpBackground
        ShowDVDMenu.Show()
    End Sub

    ''' <summary>
    ''' Round-trips the layout values through UI.DVDAlignDialog and lets the user edit each movie's
    ''' DVD text in a grid. The panel's values change only when the dialog returns OK.
    ''' </summary>
    Private Sub btnAlignment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAlignment.Click
        Dim tmpDVDAlignDialog As New UI.DVDAlignDialog
        Dim NR As Int16 = 1
        Dim arrTmpTitel As New ArrayList

        With tmpDVDAlignDialog
            'Setze alle aktuellen Werte
            .cbxShowDVDTitle.Checked = ShowDVDTitle
            .cbxCenterTitle.CheckState = CenterTitle
            .cbxHAlignMovie.CheckState = CenterMovie
            .cbxVAlignMovie.Checked = AlignMovies
            ' Numeric up-down controls throw when a value lies outside their range, so each stored
            ' value must fit the dialog's limits.
            .numUpDownMovieDistance.Value = MovieDistance
            .numUpDownXPos.Value = CType(xTitle, Decimal)
            .numUpDownXPosMovie.Value = CType(xMovie, Decimal)
            .numUpDownYPosMovie.Value = CType(yMovie, Decimal)
            .numUpDownYPos.Value = CType(yTitle, Decimal)
            .numUpDownXPosR.Value = CType(xTitleR, Decimal)
            .numUpDownXPosMovieR.Value = CType(xMovieR, Decimal)
            .tbButtonSize.Value = ButtonHeight
            .cbxShowButtons.Checked = ShowButtonsOnPreview

            'Datasource setzen
            For Each Movie As Data.Movie In SelectedProject.Movies
                ' As in the preview, an empty DVDText is set from Text before the grid is filled,
                ' and this change stays even if the dialog is cancelled.
                If Movie.DVDText = "" Then Movie.DVDText = Movie.Text
                arrTmpTitel.Add(New TitlesCollection(NR, Movie.DVDText))
                NR += 1
            Next
            .DataGrid1.DataSource = arrTmpTitel
            Dim TableStyle As New DataGridTableStyle
            ' "ArrayList" matches the data source's type name, which lets the style apply to this
            ' list. The lookups below by "Titel" and "Nr" rely on column styles named after the
            ' item properties.
            TableStyle.MappingName = "ArrayList"
            .DataGrid1.TableStyles.Add(TableStyle)
            TableStyle.AllowSorting = False
            TableStyle.RowHeadersVisible = False
            TableStyle.ColumnHeadersVisible = False
            .DataGrid1.AllowDrop = False
            ' NR ends one past the movie count, so NR - 1 is the number of rows. More than five
            ' rows gives the title column 219 pixels, otherwise 235.
            If (NR - 1) > 5 Then
                .DataGrid1.TableStyles("ArrayList").GridColumnStyles("Titel").Width = 219
            Else
                .DataGrid1.TableStyles("ArrayList").GridColumnStyles("Titel").Width = 235
            End If
            ' A 1-pixel, read-only Nr column leaves only the title column visible and editable.
            .DataGrid1.TableStyles("ArrayList").GridColumnStyles("Nr").Width = 1
            .DataGrid1.TableStyles("ArrayList").GridColumnStyles("Nr").ReadOnly = True
            'Öffne Dialog und hole Werte
            If .ShowDialog = DialogResult.OK Then
                ' Copies every value back only on OK. Cancel leaves the panel unchanged, apart
                ' from DVDText values that were filled earlier.
                ShowDVDTitle = .cbxShowDVDTitle.Checked
                CenterTitle = .cbxCenterTitle.CheckState
                CenterMovie = .cbxHAlignMovie.CheckState
                AlignMovies = .cbxVAlignMovie.Checked
                MovieDistance = CType(.numUpDownMovieDistance.Value, Int16)
                xTitle = CType(.numUpDownXPos.Value, Int16)
                xMovie = CType(.numUpDownXPosMovie.Value, Int16)
                yMovie = CType(.numUpDownYPosMovie.Value, Int16)
                yTitle = CType(.numUpDownYPos.Value, Int16)
                xTitleR = CType(.numUpDownXPosR.Value, Int16)
                xMovieR = CType(.numUpDownXPosMovieR.Value, Int16)
                ButtonHeight = .tbButtonSize.Value
                ShowButtonsOnPreview = .cbxShowButtons.Checked

                'Movietitel wieder in die Project sichern
                Dim w_Counter As Int16 = 0
                ' Writes the edited titles back by position. This depends on Movies listing the
                ' same movies in the same order as when arrTmpTitel was built, one row per movie.
                For Each Movie As Data.Movie In SelectedProject.Movies
                    Movie.DVDText = arrTmpTitel.Item(w_Counter).Titel
                    w_Counter += 1
                Next
            End If
        End With
        ' The dialog is disposed whether it ended with OK or Cancel, after all values have been
        ' read from its controls.
        tmpDVDAlignDialog.Dispose()
    End Sub
End Class
End Namespace
