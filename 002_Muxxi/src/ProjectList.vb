' Draws a scrollable, owner-painted list of projects, one gradient row per project, with a
' vertical scrollbar shown only when the rows are taller than the control. Each paint draws the
' background, then the rows, then sets up the scrollbar, then the border. DrawItems places every
' row by calling SetBounds on its project and records TotalHeight, which SetupScrolls then uses to
' size and clamp the scrollbar. Scroll events and the mouse wheel change VScroll.Value and
' invalidate, so the next paint shifts every row up by that value. A click selects the first
' project whose IsMouseDown accepts the event, and that repaints and raises SelectionChanged.
Option Explicit On
Option Strict On
Imports MultiMediaFile
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Drawing

Public Class ProjectList
    Inherits Control

    ' Controls
    Friend WithEvents VScroll As VScrollBar

    ' Collections
    Private WithEvents m_projects As ProjectCollection

    Sub New()
        Initialize()
    End Sub

    ''' <summary>
    ''' Builds the project collection with this control as owner and creates the scrollbar as a
    ''' hidden child; SetupScrolls sets its position, range and visibility on each paint.
    ''' </summary>
    Private Sub Initialize()
        ' Collects
        m_projects = New ProjectCollection(Me)

        VScroll = New VScrollBar
        VScroll.Minimum = 0
        VScroll.SmallChange = 1
        VScroll.Parent = Me
        VScroll.Hide()
        AddHandler VScroll.Scroll, AddressOf Me.OnScroll

        ' This font is also what Font returns at first, and DrawProjectRow uses it for every text
        ' column.
        m_font = New Font("Terminal", 8, FontStyle.Regular, GraphicsUnit.Point)
        ' These styles make OnPaint draw the whole control into a double buffer, repaint on every
        ' resize and skip the background erase, since DrawBackground fills the whole client area
        ' anyway.
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.ContainerControl, True)
        SetStyle(ControlStyles.DoubleBuffer, True)
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
        SetStyle(ControlStyles.Selectable, True)
        SetStyle(ControlStyles.Opaque, True)
        SetStyle(ControlStyles.UserMouse, True)
    End Sub

    <Browsable(False)> _
    Public ReadOnly Property Projects() As ProjectCollection
        Get
            Return m_projects
        End Get
    End Property
    'SelectionChanged ist ausgelegtDie Group änderung anzeigen
    Public Event SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)

    'Wird die Ausgewält, die gepostet wird 
    Private m_selectedproject As Data.Project
    ''' <summary>
    ''' The setter always repaints and raises SelectionChanged, even when the same project is
    ''' assigned again; DrawItems leaves the selected project out of the drawn rows.
    ''' </summary>
    Public Property SelectedProject() As Data.Project
        Get
            Return m_selectedproject
        End Get
        Set(ByVal Value As Data.Project)
            m_selectedproject = Value
            Invalidate()
            RaiseEvent SelectionChanged(Me, New EventArgs)
        End Set
    End Property

    ' Allowpaint
    Private m_allowpaint As Boolean = True
    ' Vordergrund ohne Ausgewählt
    Private m_forecolor As Color = Color.FromArgb(255, 0, 0, 0)
    ''' <summary>
    ''' The color properties below keep their own fields instead of the base control's values, and
    ''' each setter repaints only when the color really changes.
    ''' </summary>
    <Category("Standard Farben"), DefaultValue(GetType(Color), "0, 0, 0")> _
    Public Property ForeColor() As Color
        Get
            Return m_forecolor
        End Get
        Set(ByVal Value As Color)
            If Not m_forecolor.Equals(Value) Then
                m_forecolor = Value
                Me.Invalidate()
            End If
        End Set
    End Property
    'Hindergrund ohne Ausgewählt
    Private m_backcolor As Color = Color.FromArgb(255, 142, 179, 231)
    ''' <summary>
    ''' Start color of the diagonal background gradient in DrawBackground; FadeColor is its end
    ''' color.
    ''' </summary>
    <Category("Standard Farben"), DefaultValue(GetType(Color), "142, 179, 231")> _
    Public Property BackColor() As Color
        Get
            Return m_backcolor
        End Get
        Set(ByVal Value As Color)
            If Not m_backcolor.Equals(Value) Then
                m_backcolor = Value
                Me.Invalidate()
            End If
        End Set
    End Property
    'Fade ohne Ausgewählt
    Private m_fadecolor As Color = Color.FromArgb(255, 217, 232, 252)
    <Category("Standard Farben"), DefaultValue(GetType(Color), "217, 232, 252")> _
    Public Property FadeColor() As Color
        Get
            Return m_fadecolor
        End Get
        Set(ByVal Value As Color)
            If Not m_fadecolor.Equals(Value) Then
                m_fadecolor = Value
                Me.Invalidate()
            End If
        End Set
    End Property
    'Rahmenfarbe ohne Ausgewählt
    Private m_bordercolor As Color = Color.FromArgb(255, 1, 45, 150)
    <Category("Standard Farben"), DefaultValue(GetType(Color), "1, 45, 150")> _
    Public Property BorderColor() As Color
        Get
            Return m_bordercolor
        End Get
        Set(ByVal Value As Color)
            If Not m_bordercolor.Equals(Value) Then
                m_bordercolor = Value
                Me.Invalidate()
            End If
        End Set
    End Property
    ' Ausgewählt:
    'Vordergrund Ausgewählt
    Private m_selectedforecolor As Color = Color.FromArgb(255, 0, 0, 0)
    <Category("Selected Farben"), DefaultValue(GetType(Color), "0, 0, 0")> _
    Public Property SelectedForeColor() As Color
        Get
            Return m_selectedforecolor
        End Get
        Set(ByVal Value As Color)
            If Not m_selectedforecolor.Equals(Value) Then
                m_selectedforecolor = Value
                Me.Invalidate()
            End If
        End Set
    End Property
    'Hintergrund Ausgewählt
    Private m_selectedbackcolor As Color = Color.FromArgb(255, 255, 195, 67)
    <Category("Selected Farben"), DefaultValue(GetType(Color), "255, 195, 67")> _
    Public Property SelectedBackColor() As Color
        Get
            Return m_selectedbackcolor
        End Get
        Set(ByVal Value As Color)
            If Not m_selectedbackcolor.Equals(Value) Then
                m_selectedbackcolor = Value
                Me.Invalidate()
            End If
        End Set
    End Property
    'Fade Ausgewählt
    Private m_selectedfadecolor As Color = Color.FromArgb(255, 255, 230, 178)
    <Category("Selected Farben"), DefaultValue(GetType(Color), "255, 230, 178")> _
    Public Property SelectedFadeColor() As Color
        Get
            Return m_selectedfadecolor
        End Get
        Set(ByVal Value As Color)
            If Not m_selectedfadecolor.Equals(Value) Then
                m_selectedfadecolor = Value
                Me.Invalidate()
            End If
        End Set
    End Property
    'Rahmenfarbe Ausgewählt
    Private m_selectedbordercolor As Color = Color.FromArgb(255, 134, 158, 0)
    <Category("Selected Farben"), DefaultValue(GetType(Color), "134, 158, 0")> _
    Public Property SelectedBorderColor() As Color
        Get
            Return m_selectedbordercolor
        End Get
        Set(ByVal Value As Color)
            If Not m_selectedbordercolor.Equals(Value) Then
                m_selectedbordercolor = Value
                Me.Invalidate()
            End If
        End Set
    End Property
    ' Projectspezifisch
    'Vordergrund 
    Private m_projectforecolor As Color = Color.FromArgb(255, 255, 255, 255)
    ''' <summary>
    ''' Rows are filled with ProjectFadeColor at the top shading into ProjectBackColor at the
    ''' bottom, with all row text in ProjectForeColor.
    ''' </summary>
    <Category("Project Farben"), DefaultValue(GetType(Color), "255, 255, 255")> _
    Public Property ProjectForeColor() As Color
        Get
            Return m_projectforecolor
        End Get
        Set(ByVal Value As Color)
            If Not m_projectforecolor.Equals(Value) Then
                m_projectforecolor = Value
                Me.Invalidate()
            End If
        End Set
    End Property
    'Hintergrund 
    Private m_projectbackcolor As Color = Color.FromArgb(255, 9, 42, 127)
    <Category("Project Farben"), DefaultValue(GetType(Color), "9, 42, 127")> _
    Public Property ProjectBackColor() As Color
        Get
            Return m_projectbackcolor
        End Get
        Set(ByVal Value As Color)
            If Not m_projectbackcolor.Equals(Value) Then
                m_projectbackcolor = Value
                Me.Invalidate()
            End If
        End Set
    End Property
    'Fade
    Private m_projectfadecolor As Color = Color.FromArgb(255, 102, 145, 215)
    <Category("Project Farben"), DefaultValue(GetType(Color), "102, 145, 215")> _
    Public Property ProjectFadeColor() As Color
        Get
            Return m_projectfadecolor
        End Get
        Set(ByVal Value As Color)
            If Not m_projectfadecolor.Equals(Value) Then
                m_projectfadecolor = Value
                Me.Invalidate()
            End If
        End Set
    End Property
    'Button
    Private m_projectbuttoncolor As Color = Color.FromArgb(255, 172, 191, 227)
    <Category("Project Farben"), DefaultValue(GetType(Color), "172, 191, 227")> _
    Public Property ProjectButtonColor() As Color
        Get
            Return m_projectbuttoncolor
        End Get
        Set(ByVal Value As Color)
            If Not m_projectbuttoncolor.Equals(Value) Then
                m_projectbuttoncolor = Value
                Me.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Pixel height of all unselected rows including their one-pixel gaps, written by DrawItems
    ''' during each paint and read back by SetupScrolls in the same paint.
    ''' </summary>
    Private m_totalheight As Integer
    Protected Property TotalHeight() As Integer
        Get
            Return m_totalheight
        End Get
        Set(ByVal Value As Integer)
            m_totalheight = Value
        End Set
    End Property


    'Zeigt in den Optionen auf
    Private m_showprojects As Integer = 7
    <Category("Projekt"), DefaultValue(7)> _
    Protected Property ShowProjects() As Integer
        Get
            Return m_showprojects
        End Get
        Set(ByVal Value As Integer)
            If Not m_showprojects.Equals(Value) Then
                m_showprojects = Value
                Me.Invalidate()
            End If
        End Set
    End Property

    ' Spezifish für Font

    Private m_font As Font
    ''' <summary>
    ''' Setting Font does not repaint; the new font takes effect at the next paint.
    ''' </summary>
    Public Overrides Property Font() As Font
        Get
            Return m_font
        End Get
        Set(ByVal Value As Font)
            m_font = Value
        End Set
    End Property

    ''' <summary>
    ''' Each row takes ItemHeight plus one pixel of gap, so the default gives a 17-pixel stride.
    ''' </summary>
    Private m_itemheight As Integer = 16

    <Category("Settings"), DefaultValue(16)> _
    Public Property ItemHeight() As Integer
        Get
            Return m_itemheight
        End Get
        Set(ByVal Value As Integer)
            If Not m_itemheight.Equals(Value) Then
                m_itemheight = Value
                Me.Invalidate()
            End If
        End Set
    End Property

    Public ProjectFont As New Font("Terminal", 8, FontStyle.Regular, GraphicsUnit.Point)
    Public ProjectItemFont As New Font("Terminal", 8, FontStyle.Regular, GraphicsUnit.Point)

    ''' <summary>
    ''' Calls must be paired: between BeginUpdate and EndUpdate OnPaint returns without drawing, and
    ''' EndUpdate asks for one repaint that shows all changes made in between.
    ''' </summary>
    Public Sub BeginUpdate()
        m_allowpaint = False
    End Sub
    Public Sub EndUpdate()
        m_allowpaint = True
        Me.Invalidate()
    End Sub


    ''' <summary>
    ''' Order matters: DrawItems must run before SetupScrolls because it sets TotalHeight from this
    ''' pass's layout, and DrawBorder runs last so the frame lies over the rows.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If Not m_allowpaint Then
            Return ' Bekommt eine Pause
        Else
            Dim g As Graphics = e.Graphics
            Dim r As Rectangle = Me.ClientRectangle
            Me.DrawBackground(g, r)
            Me.DrawItems(g, r)
            ' Draw the scroll
            Me.SetupScrolls(r, m_totalheight)
            Me.DrawBorder(g, r)
        End If
    End Sub

    ''' <summary>
    ''' Fills the whole client area with a gradient from BackColor at the top left to FadeColor at
    ''' the bottom right, and disposes the brush right after use.
    ''' </summary>
    Private Sub DrawBackground(ByVal g As Graphics, ByVal r As Rectangle)
        Dim brush As New LinearGradientBrush(Me.ClientRectangle, Me.BackColor, Me.FadeColor, LinearGradientMode.ForwardDiagonal)
        g.FillRectangle(brush, Me.ClientRectangle)
        brush.Dispose()
    End Sub

    Private Sub DrawItems(ByVal g As Graphics, ByVal r As Rectangle)
        ' Rows start at the top minus the scroll offset, so with VScroll.Value 20 the first row
        ' begins at y -20 and is partly hidden.
        Dim i As Integer = Me.ClientRectangle.X - Me.VScroll.Value
        For Each Project As Data.Project In Me.m_projects

            ' The selected project gets empty bounds and is not drawn, so it takes no space and
            ' the rows after it move up into its place.
            If Project Is Me.SelectedProject Then

                Project.SetBounds(0, 0, 0, False)
            Else
                ' Each unselected row gets the running offset, the full control width and
                ' ItemHeight, and i then moves on by ItemHeight + 1.
                Project.SetBounds(i, Me.Width, Me.ItemHeight, False)
                Me.DrawProjectRow(g, Project)
                ' After the loop the start offset is taken off again and one pixel added: three
                ' unselected rows of height 16 give 3 × 17 + 1 = 52 for TotalHeight, whatever the
                ' scroll position.
                i = i + (Me.ItemHeight + 1)
            End If
        Next
        ' Set the totalHeight


        Me.TotalHeight = i - (Me.ClientRectangle.X - Me.VScroll.Value) + 1
    End Sub

    ' Draw MovieProject
    Private Sub DrawProjectRow(ByVal g As Graphics, ByVal Project As Data.Project)
        Dim sf As New StringFormat
        sf.FormatFlags = StringFormatFlags.NoWrap
        sf.Trimming = StringTrimming.EllipsisCharacter

        ' The row rectangle is inset one pixel from the left and is three pixels narrower than the
        ' bounds, so the gradient and its outline stay inside the control's frame.
        Dim rect As Rectangle = New Rectangle(Project.Bounds.X + 1, Project.Bounds.Y, Project.Bounds.Width - 3, Project.Bounds.Height)
        Dim brush As New LinearGradientBrush(rect, Me.ProjectFadeColor, Me.ProjectBackColor, LinearGradientMode.Vertical)
        g.FillRectangle(brush, rect)


        ' The name starts at x 0, two pixels below the row top. Type and movie count sit at fixed
        ' offsets from the right edge, e.g. x 200 and x 225 in a 300-pixel-wide control.
        g.DrawString(Project.Text, Font, New SolidBrush(ProjectForeColor), 0, Project.Bounds.Y + 2, sf)
        g.DrawString(Project.Type.ToString(), Font, New SolidBrush(ProjectForeColor), Project.Bounds.Width - 100, Project.Bounds.Y + 1)
        g.DrawString(CStr(Project.Movies.Count), Font, New SolidBrush(ProjectForeColor), Project.Bounds.Width - 75, Project.Bounds.Y + 1)

        ' The row outline uses BorderColor, the same color as the control frame.
        g.DrawRectangle(New Pen(Me.BorderColor), rect)
    End Sub


    ''' <summary>
    ''' Shows the scrollbar only when the content is taller than the client area and places it one
    ''' pixel inside the top and right edges. With TotalHeight 120 and height 100, Maximum becomes
    ''' 118 and LargeChange 100, and any Value above 20 is pulled back to 20.
    ''' </summary>
    Private Sub SetupScrolls(ByVal r As Rectangle, ByVal TotalHeight As Integer)
        Dim blnBefore As Boolean = Me.VScroll.Visible
        If (TotalHeight > r.Height) Then
            Me.VScroll.Top = r.Top + 1
            Me.VScroll.Left = (r.Right - Me.VScroll.Width) - 1
            Me.VScroll.Maximum = TotalHeight - 2
            Me.VScroll.LargeChange = r.Height
            Me.VScroll.Height = r.Height - 2
            If (Me.VScroll.Value > (TotalHeight - r.Height)) Then
                Me.VScroll.Value = TotalHeight - r.Height
            End If
            Me.VScroll.Show()
        Else
            ' When everything fits, the offset resets to 0 so the rows start at the top again.
            Me.VScroll.Hide()
            Me.VScroll.Value = 0
        End If
        ' A change in visibility asks for one more paint, because this runs inside OnPaint and the
        ' current frame was drawn with the old scrollbar state.
        If (blnBefore <> Me.VScroll.Visible) Then
            Me.Invalidate()
        End If
    End Sub

    Private Sub DrawBorder(ByVal g As Graphics, ByVal r As Rectangle)
        ControlPaint.DrawBorder(g, r, Me.BorderColor, ButtonBorderStyle.Solid)
    End Sub

    'Verändert sich der Wert des Scrollbalken
    Public Event Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs)
    ''' <summary>
    ''' Wired to VScroll.Scroll in Initialize; repaints with the new offset and passes the
    ''' scrollbar's own sender and arguments on to Scroll subscribers.
    ''' </summary>
    Protected Friend Sub OnScroll(ByVal sender As Object, ByVal e As ScrollEventArgs)
        ' Invalidate

        Me.Invalidate()
        RaiseEvent Scroll(sender, e)
    End Sub


    ''' <summary>
    ''' Selection goes to the first project in collection order whose IsMouseDown accepts the event,
    ''' and the loop stops there, so later projects are not tested.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        Console.WriteLine("MouseDown")
        For Each Project As Data.Project In Me.Projects
            If Project.IsMouseDown(e) Then
                ' Raise the selection Event
                Me.SelectedProject = Project
                Return
            End If
        Next
    End Sub

    ''' <summary>
    ''' The wheel only scrolls while the scrollbar is visible, and it does nothing when already at
    ''' the end it pushes toward. Value moves against Delta and is clamped to Minimum or to Maximum
    ''' − LargeChange. E.g. Value 30 with Delta 120 would give −90, so it becomes Minimum 0; Value 0
    ''' with Delta −120, Maximum 118 and LargeChange 100 would give 120, above 18, so it becomes 18.
    ''' </summary>
    Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseWheel(e)
        If Me.VScroll.Visible Then
            If (Me.VScroll.Value = Me.VScroll.Minimum AndAlso e.Delta > 0) OrElse (Me.VScroll.Value = Me.VScroll.Maximum AndAlso e.Delta < 0) Then
                Return
            Else
                Console.WriteLine("Min: {0}  Max: {1}  Val: {2}  Del: {3}", Me.VScroll.Minimum, Me.VScroll.Maximum, Me.VScroll.Value, e.Delta)
                ' Windows muss mehr dafür tun
                If ((Me.VScroll.Value - e.Delta) <= (Me.VScroll.Maximum - Me.VScroll.LargeChange)) AndAlso ((Me.VScroll.Value - e.Delta) >= Me.VScroll.Minimum) Then
                    Me.VScroll.Value -= e.Delta
                    Me.Invalidate()
                ElseIf (e.Delta > 0) Then
                    Me.VScroll.Value = Me.VScroll.Minimum
                    Me.Invalidate()
                Else
                    Me.VScroll.Value = Me.VScroll.Maximum - Me.VScroll.LargeChange
                    Me.Invalidate()
                End If
            End If
        End If
    End Sub

End Class
