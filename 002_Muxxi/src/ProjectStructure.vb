' Owner-drawn WinForms control that paints a project collection in two stacked regions. The upper
' region shows the selected project's header, then its menus and movies, and lists the video and
' audio tracks of expanded movies. The lower region shows one row per other project. OnPaint
' positions each item with SetBounds as it draws it, and OnMouseDown hit-tests against those
' stored bounds, so clicks match what the last paint laid out. Drawing records content heights in
' TotalStructure and TotalList, which the scrollbar setup then uses to show, size and clamp the
' two scrollbars. BeginUpdate and EndUpdate suppress painting between them.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports Muxxi.Data
Imports MultiMediaFile

Public Class ProjectStructure
  Inherits Control

  ''' <summary>
  ''' Scrolls the upper region: its Value is subtracted from every row's y, and its visibility is
  ''' passed to SetBounds.
  ''' </summary>
  Friend WithEvents StructureScroll As VScrollBar
  ''' <summary>
  ''' Scrolls the bottom project list in the same way; both bars share the OnScroll handler.
  ''' </summary>
  Friend WithEvents ListScroll As VScrollBar

  Sub New()
    Initialize()
  End Sub

  Private Sub Initialize()
    ' The collection is handed this control as its owner.
    m_projects = New ProjectCollection(Me)

    ' Both bars start hidden at Minimum 0; SetupStructureScrolls and SetupListScrolls show them
    ' only when content overflows its region.
    StructureScroll = New VScrollBar
    StructureScroll.Minimum = 0
    StructureScroll.SmallChange = 1
    StructureScroll.Parent = Me
    StructureScroll.Hide()
    AddHandler StructureScroll.Scroll, AddressOf OnScroll

    ListScroll = New VScrollBar
    ListScroll.Minimum = 0
    ListScroll.SmallChange = 1
    ListScroll.Parent = Me
    ListScroll.Hide()
    AddHandler ListScroll.Scroll, AddressOf OnScroll

    m_font = New Font("Terminal", 8, FontStyle.Regular, GraphicsUnit.Point)

    ' With Opaque, AllPaintingInWmPaint and UserPaint, the base class never erases the background,
    ' so OnPaint must cover the whole client area, which DrawBackground does first. DoubleBuffer
    ' hides flicker from the layered passes, and ResizeRedraw repaints on every resize.
    Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
    Me.SetStyle(ControlStyles.ContainerControl, True)
    Me.SetStyle(ControlStyles.DoubleBuffer, True)
    Me.SetStyle(ControlStyles.UserPaint, True)
    Me.SetStyle(ControlStyles.ResizeRedraw, True)
    Me.SetStyle(ControlStyles.Selectable, True)
    Me.SetStyle(ControlStyles.Opaque, True)
    Me.SetStyle(ControlStyles.UserMouse, True)
  End Sub

#Region " Fields "
#Region " Projectverwaltung "
  Private WithEvents m_projects As ProjectCollection
#End Region
#Region " Selected "
  Private m_selectedproject As Project
  ''' <summary>
  ''' Starts as a fresh instance that no drawn row is, so nothing is highlighted until a click sets
  ''' SelectedItem.
  ''' </summary>
  Private m_selecteditem As New ProjectViewItem
#End Region

#Region " General "
  ''' <summary>
  ''' Cleared by BeginUpdate; while False, OnPaint returns without drawing anything.
  ''' </summary>
  Private m_allowpaint As Boolean = True
#End Region

#Region " Default Farben "
  ''' <summary>
  ''' Each default here must match the DefaultValue attribute on its property, because the designer
  ''' treats any other value as changed and serializes it.
  ''' </summary>
  Private m_forecolor As Color = Color.FromArgb(255, 0, 0, 0)
  Private m_backcolor As Color = Color.FromArgb(255, 142, 179, 231)
  Private m_fadecolor As Color = Color.FromArgb(255, 217, 232, 252)
  Private m_bordercolor As Color = Color.FromArgb(255, 1, 45, 150)
#End Region

#Region " Selected Farben "
  Private m_selectedforecolor As Color = Color.FromArgb(255, 0, 0, 0)
  Private m_selectedbackcolor As Color = Color.FromArgb(255, 255, 195, 67)
  Private m_selectedfadecolor As Color = Color.FromArgb(255, 255, 230, 178)
  Private m_selectedbordercolor As Color = Color.FromArgb(255, 134, 158, 0)
#End Region

#Region " Project Farben "
  Private m_projectforecolor As Color = Color.FromArgb(255, 255, 255, 255)
  Private m_projectbackcolor As Color = Color.FromArgb(255, 9, 42, 127)
  Private m_projectfadecolor As Color = Color.FromArgb(255, 102, 145, 215)
  Private m_projectbuttoncolor As Color = Color.FromArgb(255, 172, 191, 227)
#End Region

#Region " General Positionierung "
  ''' <summary>
  ''' Content heights in pixels from the last paint, read right afterwards by the scrollbar setup.
  ''' </summary>
  Private m_totalstructure As Integer
  Private m_totallist As Integer
#End Region

#Region " Font "
  Private m_font As Font
#End Region
#End Region

#Region " Properties "
#Region " Functional "

#Region " Projectverwaltung "
  <Browsable(False)> _
  Public ReadOnly Property Projects() As ProjectCollection
    Get
      Return m_projects
    End Get
  End Property
#End Region

#Region " Selection "
  Public Event SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)

  Public Property SelectedProject() As Project
    Get
      Return m_selectedproject
    End Get
    Set(ByVal value As Project)
      ' Unlike SelectedItem, this setter repaints and raises SelectionChanged even when the same
      ' project is assigned again.
      m_selectedproject = value
      Me.Invalidate()

      RaiseEvent SelectionChanged(Me, New EventArgs)
    End Set
  End Property

  <Browsable(False)> _
  Public Property SelectedItem() As ProjectViewItem
    Get
      Return m_selecteditem
    End Get
    Set(ByVal value As ProjectViewItem)
      ' The repaint and the event happen only when the new item differs by Object.Equals.
      If Not Object.Equals(m_selecteditem, value) Then
        m_selecteditem = value
        Me.Invalidate()

        RaiseEvent SelectionChanged(Me, New EventArgs)
      End If
    End Set
  End Property
#End Region

#End Region

#Region " Default Farben "
  ''' <summary>
  ''' Shadows hides Control.ForeColor, so code reading the property through a Control reference gets
  ''' the base value, not this field.
  ''' </summary>
  <Category("Standard Farben"), DefaultValue(GetType(Color), "0, 0, 0")> _
  Public Shadows Property ForeColor() As Color
    Get
      Return m_forecolor
    End Get
    Set(ByVal value As Color)
      ' Repaints only on an actual change; every color and size setter below follows the same
      ' pattern.
      If Not m_forecolor.Equals(value) Then
        m_forecolor = value
        Me.Invalidate()
      End If
    End Set
  End Property

  <Category("Standard Farben"), DefaultValue(GetType(Color), "142, 179, 231")> _
  Public Shadows Property BackColor() As Color
    Get
      Return m_backcolor
    End Get
    Set(ByVal value As Color)
      If Not m_backcolor.Equals(value) Then
        m_backcolor = value
        Me.Invalidate()
      End If
    End Set
  End Property

  <Category("Standard Farben"), DefaultValue(GetType(Color), "217, 232, 252")> _
  Public Property FadeColor() As Color
    Get
      Return m_fadecolor
    End Get
    Set(ByVal value As Color)
      If Not m_fadecolor.Equals(value) Then
        m_fadecolor = value
        Me.Invalidate()
      End If
    End Set
  End Property

  <Category("Standard Farben"), DefaultValue(GetType(Color), "1, 45, 150")> _
  Public Property BorderColor() As Color
    Get
      Return m_bordercolor
    End Get
    Set(ByVal value As Color)
      If Not m_bordercolor.Equals(value) Then
        m_bordercolor = value
        Me.Invalidate()
      End If
    End Set
  End Property
#End Region

#Region " Selected Farben "
  <Category("Selected Farben"), DefaultValue(GetType(Color), "0, 0, 0")> _
  Public Property SelectedForeColor() As Color
    Get
      Return m_selectedforecolor
    End Get
    Set(ByVal value As Color)
      If Not m_selectedforecolor.Equals(value) Then
        m_selectedforecolor = value
        Me.Invalidate()
      End If
    End Set
  End Property

  <Category("Selected Farben"), DefaultValue(GetType(Color), "255, 195, 67")> _
  Public Property SelectedBackColor() As Color
    Get
      Return m_selectedbackcolor
    End Get
    Set(ByVal value As Color)
      If Not m_selectedbackcolor.Equals(value) Then
        m_selectedbackcolor = value
        Me.Invalidate()
      End If
    End Set
  End Property

  <Category("Selected Farben"), DefaultValue(GetType(Color), "255, 230, 178")> _
  Public Property SelectedFadeColor() As Color
    Get
      Return m_selectedfadecolor
    End Get
    Set(ByVal value As Color)
      If Not m_selectedfadecolor.Equals(value) Then
        m_selectedfadecolor = value
        Me.Invalidate()
      End If
    End Set
  End Property

  <Category("Selected Farben"), DefaultValue(GetType(Color), "134, 158, 0")> _
  Public Property SelectedBorderColor() As Color
    Get
      Return m_selectedbordercolor
    End Get
    Set(ByVal value As Color)
      If Not m_selectedbordercolor.Equals(value) Then
        m_selectedbordercolor = value
        Me.Invalidate()
      End If
    End Set
  End Property
#End Region

#Region " Project Farben "
  <Category("Project Farben"), DefaultValue(GetType(Color), "255, 255, 255")> _
  Public Property ProjectForeColor() As Color
    Get
      Return m_projectforecolor
    End Get
    Set(ByVal value As Color)
      If Not m_projectforecolor.Equals(value) Then
        m_projectforecolor = value
        Me.Invalidate()
      End If
    End Set
  End Property

  <Category("Project Farben"), DefaultValue(GetType(Color), "9, 42, 127")> _
  Public Property ProjectBackColor() As Color
    Get
      Return m_projectbackcolor
    End Get
    Set(ByVal value As Color)
      If Not m_projectbackcolor.Equals(value) Then
        m_projectbackcolor = value
        Me.Invalidate()
      End If
    End Set
  End Property

  <Category("Project Farben"), DefaultValue(GetType(Color), "102, 145, 215")> _
  Public Property ProjectFadeColor() As Color
    Get
      Return m_projectfadecolor
    End Get
    Set(ByVal value As Color)
      If Not m_projectfadecolor.Equals(value) Then
        m_projectfadecolor = value
        Me.Invalidate()
      End If
    End Set
  End Property

  <Category("Project Farben"), DefaultValue(GetType(Color), "172, 191, 227")> _
  Public Property ProjectButtonColor() As Color
    Get
      Return m_projectbuttoncolor
    End Get
    Set(ByVal value As Color)
      If Not m_projectbuttoncolor.Equals(value) Then
        m_projectbuttoncolor = value
        Me.Invalidate()
      End If
    End Set
  End Property
#End Region

#Region " Gesamtober"
  ''' <summary>
  ''' Written by DrawStructure on each paint rather than set by users.
  ''' </summary>
  Protected Property TotalStructure() As Integer
    Get
      Return m_totalstructure
    End Get
    Set(ByVal value As Integer)
      m_totalstructure = value
    End Set
  End Property

  Protected Property TotalList() As Integer
    Get
      Return m_totallist
    End Get
    Set(ByVal value As Integer)
      m_totallist = value
    End Set
  End Property
#End Region

#Region " Font  "
  ''' <summary>
  ''' Setting Font does not invalidate, so a new font appears only at the next paint.
  ''' </summary>
  Public Overrides Property Font() As Font
    Get
      Return m_font
    End Get
    Set(ByVal value As Font)
      m_font = value
    End Set
  End Property

  Public ProjectFont As New Font("Terminal", 8, FontStyle.Regular, GraphicsUnit.Point)
  Public ProjectItemFont As New Font("Terminal", 8, FontStyle.Regular, GraphicsUnit.Point)
#End Region
#End Region

#Region " Settings "
  ''' <summary>
  ''' Number of other-project rows the bottom list shows before it needs to scroll; see ListHeight.
  ''' </summary>
  Private m_showprojects As Integer = 3
  <Category("Projekt"), DefaultValue(3)> _
  Public Property ShowProjects() As Integer
    Get
      Return m_showprojects
    End Get
    Set(ByVal value As Integer)
      If Not m_showprojects.Equals(value) Then
        m_showprojects = value
        Me.Invalidate()
      End If
    End Set
  End Property

#Region " Sizing "
  ''' <summary>
  ''' Row height for both regions; list rows add a 1 px gap on top of it.
  ''' </summary>
  Private m_itemheight As Integer = 16
  <Category("Settings"), DefaultValue(16)> _
  Public Property ItemHeight() As Integer
    Get
      Return m_itemheight
    End Get
    Set(ByVal value As Integer)
      If Not m_itemheight.Equals(value) Then
        m_itemheight = value
        Me.Invalidate()
      End If
    End Set
  End Property

  ''' <summary>
  ''' Only keeps the structure scrollbar clear of the project header; the header itself is always
  ''' laid out 20 px tall.
  ''' </summary>
  Private m_headerheight As Integer = 20
  <Category("Settings"), DefaultValue(20)> _
  Public Property HeaderHeight() As Integer
    Get
      Return m_headerheight
    End Get
    Set(ByVal value As Integer)
      If Not m_headerheight.Equals(value) Then
        m_headerheight = value
        Me.Invalidate()
      End If
    End Set
  End Property
#End Region
#End Region

#Region " Style "
  ''' <summary>
  ''' Must be paired with EndUpdate, or the control stays unpainted.
  ''' </summary>
  Public Sub BeginUpdate()
    m_allowpaint = False
  End Sub

  Public Sub EndUpdate()
    m_allowpaint = True
    Me.Invalidate()
  End Sub

  Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
    If Not m_allowpaint Then
      Exit Sub
    End If
    Dim g As Graphics = e.Graphics
    Dim cArea As Rectangle = Me.ClientRectangle
    ' The list takes ListHeight at the bottom, and the structure region gets the rest. For
    ' example, Height 200 and ListHeight 51 give structure pixels 0–148 and list pixels 149–199.
    Dim rStructure As Rectangle = New Rectangle(0, 0, Me.Width, Me.Height - ListHeight)
    Dim rList As Rectangle = New Rectangle(0, Me.Height - ListHeight, Me.Width, ListHeight)

    DrawBackground(g, cArea)

    ' Each region is clipped so rows scrolled past its edge don't paint into the other region.
    g.Clip = New Region(rStructure)
    DrawStructure(g, rStructure)
    ' Scrollbars are configured after drawing, from the height just measured. A change in
    ' visibility therefore only shows on the repaint that the setup requests.
    SetupStructureScrolls(rStructure, m_totalstructure)

    g.Clip = New Region(rList)
    DrawList(g, rList)
    SetupListScrolls(rList, m_totallist)

    ' The clip is reset so the border covers the whole client area.
    g.Clip = New Region(cArea)
    DrawBorder(g, cArea)
  End Sub

  ''' <summary>
  ''' The selected project heads the upper region, so with N projects the list shows up to N-1 rows,
  ''' capped at ShowProjects. With ItemHeight 16 and ShowProjects 3, five projects give 51, two give
  ''' 17 and none give 0.
  ''' </summary>
  Private ReadOnly Property ListHeight() As Integer
    Get
      If Projects.Count > ShowProjects Then
        Return ShowProjects * (ItemHeight + 1)
      ElseIf Projects.Count = 0 Then
        Return 0
      Else
        Return (Projects.Count - 1) * (ItemHeight + 1)
      End If
    End Get
  End Property

  Private Sub DrawList(ByVal g As Graphics, ByVal r As Rectangle)
    ' Rows start at the region top, shifted up by the scroll offset.
    Dim y As Integer = r.Y - ListScroll.Value
    For Each proj As Project In m_projects
      ' The selected project is skipped because it is drawn as the header above.
      If Not proj Is SelectedProject Then
        ' Bounds are stored on the project before it is drawn.
        proj.SetBounds(y, Me.Width, ItemHeight, False)
        DrawProjectRow(g, proj)
        y += ItemHeight + 1
      End If
    Next
    ' Total height of the drawn rows, independent of scroll: three rows at ItemHeight 16 give 51.
    TotalList = y - (r.Y - ListScroll.Value)
  End Sub

  Private Sub DrawProjectRow(ByVal g As Graphics, ByVal Project As Project)
    Dim sTitel As New StringFormat
    sTitel.FormatFlags = StringFormatFlags.NoWrap
    sTitel.Trimming = StringTrimming.EllipsisCharacter
    Dim scfHeader As LinearGradientBrush
    ' Inset 1 px on the left and 3 px narrower, so the outline drawn at the end stays inside the
    ' control's edge.
    Dim rHeader As New Rectangle(Project.Bounds.X + 1, Project.Bounds.Y, Project.Bounds.Width - 3, Project.Bounds.Height)

    scfHeader = New LinearGradientBrush(rHeader, ProjectFadeColor, ProjectBackColor, LinearGradientMode.Vertical)
    g.FillRectangle(scfHeader, rHeader)
    ' Title, type and movie count are drawn at fixed positions; type and count sit 100 and 75 px
    ' from the right edge.
    g.DrawString(Project.Text, Font, New SolidBrush(ProjectForeColor), 0, Project.Bounds.Y + 2, sTitel)
    g.DrawString(Project.Type.ToString, Font, New SolidBrush(ProjectForeColor), Project.Bounds.Width - 100, Project.Bounds.Y + 1)
    g.DrawString(Project.Movies.Count, Font, New SolidBrush(ProjectForeColor), Project.Bounds.Width - 75, Project.Bounds.Y + 1)
    g.DrawRectangle(New Pen(BorderColor), rHeader)
  End Sub

  Private Sub SetupListScrolls(ByVal r As Rectangle, ByVal TotalHeight As Integer)
    Dim blnBefore As Boolean = ListScroll.Visible

    ' The bar is shown only when the content is taller than the region.
    If TotalHeight > r.Height Then
      ListScroll.Top = r.Top
      ListScroll.Left = r.Right - ListScroll.Width - 1
      ' With Maximum = total-1 and LargeChange = region height, the highest top value a user can
      ' reach is total minus height. For example, 80 px of rows in a 51 px region gives Maximum 79
      ' and a top value of 29.
      ListScroll.Maximum = TotalHeight - 1
      ListScroll.LargeChange = r.Height
      ListScroll.Height = r.Height - 1
      ' Clamped when the content has shrunk, so the last page still fills the region.
      If ListScroll.Value > TotalHeight - r.Height Then
        ListScroll.Value = TotalHeight - r.Height
      End If
      ListScroll.Show()
    Else
      ListScroll.Hide()
      ' Reset so rows draw from the top once everything fits.
      ListScroll.Value = 0
    End If

    ' A visibility change alters layout, so another paint is requested. Content height doesn't
    ' depend on visibility, so the second pass sees no change and stops there.
    If Not blnBefore = ListScroll.Visible Then
      Me.Invalidate()
    End If
  End Sub

  Private Sub DrawBackground(ByVal g As Graphics, ByVal r As Rectangle)
    Dim cfBackground As LinearGradientBrush
    ' Fills the entire client rectangle, not just r, which is what lets the Opaque style skip
    ' erasing.
    cfBackground = New LinearGradientBrush(Me.ClientRectangle, Me.BackColor, Me.FadeColor, LinearGradientMode.ForwardDiagonal)
    g.FillRectangle(cfBackground, Me.ClientRectangle)
    cfBackground.Dispose()
  End Sub

  Private Sub DrawStructure(ByVal g As Graphics, ByVal r As Rectangle)
    ' Without a selected project the upper region stays empty, and TotalStructure keeps its
    ' previous value.
    If SelectedProject Is Nothing Then Exit Sub

    ' ClientRectangle.X is 0 for a client area, so y starts at minus the scroll offset.
    Dim y As Integer = Me.ClientRectangle.X - StructureScroll.Value

    ' The header is pinned at y 0, 20 px tall, and doesn't scroll. It is painted after the rows,
    ' so rows scrolled upward pass beneath it.
    SelectedProject.SetBounds(0, Me.Width, 20, False)

    ' Rows begin one pixel below the header.
    y += 21

    For Each Menu As Menu In SelectedProject.Menus
      Menu.SetBounds(y, Me.Width, ItemHeight, Me.StructureScroll.Visible)
      Me.DrawProjectItem(g, Menu)
      ' Text is indented by ItemHeight to leave a column for the icon.
      g.DrawString(Menu.Title, Me.Font, Brushes.Black, ItemHeight, y + 1)
      y += ItemHeight
    Next Menu

    For Each Movie As Movie In SelectedProject.Movies
      Movie.SetBounds(y, Me.Width, ItemHeight, StructureScroll.Visible)
      Me.DrawProjectItem(g, Movie)
      g.DrawString(Movie.Text, Me.Font, Brushes.Black, ItemHeight, y + 1)

      ' The plus/minus glyph in the first column shows whether the movie is expanded.
      If Movie.Extended Then
        g.DrawImage(Images.Minus, 1, y, 16, 16)
      Else
        g.DrawImage(Images.Plus, 1, y, 16, 16)
      End If
      y += ItemHeight
      If Movie.Extended Then
        ' The video row is drawn only when the movie has a video path.
        If Not Movie.Video.FullPath = String.Empty Then
          Movie.Video.SetBounds(y, Me.Width, ItemHeight, Me.StructureScroll.Visible)
          Me.DrawProjectItem(g, Movie.Video)

          ' File names are clipped to 250 px, and stream info starts at x 290.
          g.DrawString(Movie.Video.ClipText(Movie.Video.FileName, Me.Font, g, 250), Me.Font, Brushes.Black, 32, y + 1)
          g.DrawString(Movie.Video.Infos.ToString, Me.Font, Brushes.Black, 290, y + 1)
          g.DrawImage(Images.Video, ItemHeight, y)

          y += ItemHeight
        End If

        For Each Audio As Audio In Movie.Audios
          Audio.SetBounds(y, Me.Width, ItemHeight, Me.StructureScroll.Visible)
          Me.DrawProjectItem(g, Audio)
          g.DrawString(Audio.ClipText(Audio.FileName, Me.Font, g, 250), Me.Font, Brushes.Black, 32, y + 1)
          g.DrawString(Audio.Infos.ToString, Me.Font, Brushes.Black, 290, y + 1)
          ' The icon depends on the stream format, and for MPEG1 on the channel-mode text; any
          ' format or channel text not listed here draws no icon.
          Select Case Audio.Infos.Format
            Case 0
              g.DrawImage(Images.AC3, ItemHeight, y)
            Case AudioFormatType.MPEG2
              g.DrawImage(Images.Audio, ItemHeight, y)
            Case AudioFormatType.MPEG1
              Select Case Audio.Infos.Channels
                Case "Mono" : g.DrawImage(Images.Mono, ItemHeight, y)
                Case "Stereo", "Joint Stereo" : g.DrawImage(Images.Stereo, ItemHeight, y)
                Case "Dual Channel" : g.DrawImage(Images.DualChannel, ItemHeight, y)
              End Select
            Case AudioFormatType.DTS
              g.DrawImage(Images.Audio, ItemHeight, y)
          End Select

          y += ItemHeight
        Next
      End If
    Next Movie


    ' Projekt
    Me.DrawProject(g, SelectedProject)

    ' Content height from the unscrolled start: 21 for the header, the rows, plus a 2 px margin.
    ' For example, five rows of 16 give 21+80+2 = 103.
    Me.TotalStructure = y - (Me.ClientRectangle.X - StructureScroll.Value) + 2
  End Sub

  Private Sub DrawProject(ByVal g As Graphics, ByVal Project As Project)
    Dim sTitel As New StringFormat
    sTitel.FormatFlags = StringFormatFlags.NoWrap
    sTitel.Trimming = StringTrimming.EllipsisCharacter
    Dim scfHeader As LinearGradientBrush
    ' One pixel taller than its bounds, so it fills the gap down to the first row at y 21.
    Dim rHeader As New Rectangle(Project.Bounds.X, Project.Bounds.Y, Project.Bounds.Width, Project.Bounds.Height + 1)

    scfHeader = New LinearGradientBrush(rHeader, ProjectFadeColor, ProjectBackColor, LinearGradientMode.Vertical)
    g.FillRectangle(scfHeader, rHeader)
    g.DrawString(Project.Text, Font, New SolidBrush(ProjectForeColor), 0, Project.Bounds.Y + 4, sTitel)
    g.DrawString(Project.Type.ToString, Font, New SolidBrush(ProjectForeColor), Project.Bounds.Width - 100, Project.Bounds.Y + 4)
    g.DrawString(Project.Movies.Count, Font, New SolidBrush(ProjectForeColor), Project.Bounds.Width - 75, Project.Bounds.Y + 4)
  End Sub

  Private Sub DrawProjectItem(ByVal g As Graphics, ByVal ProjectViewItem As ProjectViewItem)
    ' Only the selected item is highlighted, matched by reference, so it must be the very instance
    ' SelectedItem holds. Callers draw its text and icons over the highlight afterwards.
    If ProjectViewItem Is SelectedItem Then
      Dim cfGradient As LinearGradientBrush
      Dim bounds As New Rectangle(ProjectViewItem.Bounds.X + 1, ProjectViewItem.Bounds.Y, ProjectViewItem.Bounds.Width - 3, ProjectViewItem.Bounds.Height)

      cfGradient = New LinearGradientBrush(bounds, SelectedFadeColor, SelectedBackColor, LinearGradientMode.Vertical)
      g.FillRectangle(cfGradient, bounds)
      g.DrawRectangle(New Pen(SelectedBorderColor), bounds)
    End If
  End Sub

  Private Sub SetupStructureScrolls(ByVal r As Rectangle, ByVal TotalHeight As Integer)
    Dim blnBefore As Boolean = StructureScroll.Visible

    If TotalHeight > r.Height Then
      ' The bar starts below the header and is shortened by HeaderHeight, while LargeChange still
      ' uses the full region height.
      StructureScroll.Top = r.Top + HeaderHeight
      StructureScroll.Left = r.Right - StructureScroll.Width - 1
      StructureScroll.Maximum = TotalHeight - 1
      StructureScroll.LargeChange = r.Height
      StructureScroll.Height = r.Height - HeaderHeight
      ' Same clamp as the list: keeps the last page filled after the content shrinks.
      If StructureScroll.Value > TotalHeight - r.Height Then
        StructureScroll.Value = TotalHeight - r.Height
      End If
      StructureScroll.Show()
    Else
      StructureScroll.Hide()
      StructureScroll.Value = 0
    End If

    If Not blnBefore = StructureScroll.Visible Then
      Me.Invalidate()
    End If
  End Sub
#End Region

#Region " Scrolling "
  Public Event Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs)

  ''' <summary>
  ''' Both scrollbars route here; the control repaints and re-raises Scroll with the scrollbar, not
  ''' this control, as the sender.
  ''' </summary>
  Protected Friend Sub OnScroll(ByVal sender As Object, ByVal e As ScrollEventArgs)
    Me.Invalidate()

    RaiseEvent Scroll(sender, e)
  End Sub
#End Region

  ''' <summary>
  ''' Drawn last, over both regions, with the full-area clip.
  ''' </summary>
  Private Sub DrawBorder(ByVal g As Graphics, ByVal r As Rectangle)
    ControlPaint.DrawBorder(g, r, BorderColor, ButtonBorderStyle.Solid)
  End Sub

  Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
    MyBase.OnMouseDown(e)

    ' Clicks on the 21 px header or anywhere in the bottom list select nothing.
    If Me.SelectedProject Is Nothing Then Exit Sub
    If e.Y < 21 OrElse e.Y >= Me.Height - ListHeight Then Exit Sub

    ' Hit tests run in drawing order against the bounds stored by the last paint; the first match
    ' wins and later items are not checked.
    For Each Menu As Menu In Me.SelectedProject.Menus
      If Menu.IsMouseDown(e) Then
        Me.SelectedItem = Menu
        Exit Sub
      End If
    Next Menu

    For Each Movie As Movie In Me.SelectedProject.Movies
      If Movie.IsMouseDown(e) Then
        Me.SelectedItem = Movie
        Exit Sub
      End If
      ' As in DrawStructure, tracks of collapsed movies are skipped, and the video row is tested
      ' only when it has a path.
      If Movie.Extended Then
        If Not Movie.Video.FullPath = String.Empty Then
          If Movie.Video.IsMouseDown(e) Then
            Me.SelectedItem = Movie.Video
            Exit Sub
          End If
        End If

        For Each Audio As Audio In Movie.Audios
          If Audio.IsMouseDown(e) Then
            Me.SelectedItem = Audio
            Exit Sub
          End If
        Next
      End If
    Next Movie
  End Sub

  Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
    MyBase.OnMouseWheel(e)
    ' Only the upper region responds to the wheel; the list ignores it.
    If Me.StructureScroll.Visible Then
      ' In VB, And binds tighter than Or, so this reads as at-Minimum-scrolling-up or
      ' at-Maximum-scrolling-down.
      If Me.StructureScroll.Value = Me.StructureScroll.Minimum And e.Delta > 0 Or _
         Me.StructureScroll.Value = Me.StructureScroll.Maximum And e.Delta < 0 Then
        Exit Sub
      End If
      ' Writes the scroll state to the console on every wheel step.
      Console.WriteLine("Min: {0}  Max: {1}  Val: {2}  Del: {3}", Me.StructureScroll.Minimum, Me.StructureScroll.Maximum, Me.StructureScroll.Value, e.Delta)
      ' A positive Delta lowers Value. If the step stays between Minimum and Maximum minus
      ' LargeChange, it is applied whole; otherwise Value snaps to the end it overshot. For
      ' example, Value 50 with Delta 120 would give -70, so Value becomes Minimum 0.
      If Me.StructureScroll.Value - e.Delta <= Me.StructureScroll.Maximum - Me.StructureScroll.LargeChange AndAlso _
         Me.StructureScroll.Value - e.Delta >= Me.StructureScroll.Minimum Then
        Me.StructureScroll.Value -= e.Delta
        Me.Invalidate()
      Else
        ' -Delta < 0 means Delta > 0, that is, scrolling up, so the overshoot was past Minimum.
        If -e.Delta < 0 Then
          Me.StructureScroll.Value = Me.StructureScroll.Minimum
          Me.Invalidate()
        Else
          Me.StructureScroll.Value = Me.StructureScroll.Maximum - Me.StructureScroll.LargeChange
          Me.Invalidate()
        End If
      End If
    End If
  End Sub
End Class
