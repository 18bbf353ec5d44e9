' Shows each Data.Project in Items as a 16-pixel ProjectListItem row stacked in this scrollable
' control, keeps one row selected, scrolls it into view and raises SelectionChanged. Items is the
' source list: Repaint rebuilds every row from it, while Add draws only the new row, so the list
' and the rows must change together. Drag events from the control and from each row are re-raised
' through its own DragOver and DragDrop.
Option Strict On

Namespace UI
Public Class ProjectList
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        MyBase.New()
        _items = New System.Collections.ArrayList
        _selecteditem = Nothing
    End Sub

#Region " Dieser Klasse zugrunde liegende Daten "
    Private _items As Collections.ArrayList
    Public Property Items() As Collections.ArrayList
        Get
            Return _items
        End Get
        Set(ByVal Value As Collections.ArrayList)
            _items = Value
            Repaint()
            ' The replaced list is redrawn first, so its first project has a row to select.
            If Items.Count > 0 Then
                SelectProject(CType(Items(0), Data.Project))
            End If
        End Set
    End Property

    Private _selecteditem As ProjectListItem
    Public Property SelectedItem() As ProjectListItem
        Get
            Return _selecteditem
        End Get
        Set(ByVal Value As ProjectListItem)
            If Not SelectedItem Is Nothing Then
                SelectedItem.Selected = False
            End If
            _selecteditem = Value
            If Not Value Is Nothing Then
                Value.Selected = True
                ' Row locations are relative to the visible area, and AutoScrollPosition reads
                ' back negative. For example, a row at Y=200 with height 16 in a 150-high control
                ' scrolled by 40 scrolls to 200+16+40-150=106, which puts its bottom at the lower
                ' edge.
                If Value.Location.Y + Value.Height > Me.Height Then
                    Me.AutoScrollPosition = New Drawing.Point(0, Value.Location.Y + Value.Height + Math.Abs(Me.AutoScrollPosition.Y) - Me.Height)
                ElseIf Value.Location.Y < 0 Then
                    ' A row above the view at Y=-32 while scrolled by 80 gives 80-32=48, the row's
                    ' top in content coordinates.
                    Me.AutoScrollPosition = New Drawing.Point(0, Math.Abs(Me.AutoScrollPosition.Y) + Value.Location.Y)
                End If
            End If
        End Set
    End Property

    Public Sub Add()
        Dim p As New Data.Project
        p.AddMovie(New Data.Movie)
        Items.Add(p)
        DrawItem(p)
        SelectProject(p)
    End Sub
    Public Sub Add(ByVal Project As Data.Project)
        Items.Add(Project)
        DrawItem(Project)
    End Sub
    ''' <summary>
    ''' A row must be selected. An emptied list gets a fresh project, so Items(0) always exists, and
    ''' SelectionChanged can then be raised twice.
    ''' </summary>
    Public Sub DeleteSelected()
        Items.Remove(SelectedItem.Project)
        If Items.Count = 0 Then
           Add()
        End If
        Repaint()
        SelectProject(CType(Items(0), Data.Project))
    End Sub
#End Region

    Private Sub Repaint()
        Me.Controls.Clear()
        Dim p As Data.Project
        For Each p In Items
            DrawItem(p)
        Next
    End Sub
    Private Sub DrawItem(ByVal Project As Data.Project)
        Dim i As New ProjectListItem(Project)
        i.Size = New Drawing.Size(Me.Width - 17, 16)
        Select Case Me.Controls.Count
            Case 0
                i.Location = New Drawing.Point(0, 0)
            Case Else
                ' Rows stack 16 pixels apart from the first row's current Y, which scrolling
                ' shifts. With three rows and the first at -20, the new row goes at 28.
                i.Location = New Drawing.Point(0, (Me.Controls.Count * 16) + Me.Controls(0).Location.Y)
        End Select
        Me.Controls.Add(i)
        AddHandler i.Click, AddressOf Item_Click
        AddHandler i.DragDrop, AddressOf ProjectList_DragDrop
        AddHandler i.DragOver, AddressOf ProjectList_DragOver
    End Sub
    Public Event SelectionChanged()
    Private Sub Item_Click(ByVal sender As Object, ByVal e As EventArgs)
        If sender Is Nothing Then Exit Sub
        Dim item As ProjectListItem = CType(sender, ProjectListItem)
        If Not SelectedItem Is item Then
            SelectedItem = item
            RaiseEvent SelectionChanged()
        End If
    End Sub

    Private Sub SelectProject(ByVal Project As Data.Project)
        Dim plItem As ProjectListItem
        ' Every child is cast to ProjectListItem, so Controls may hold only such rows.
        ' SelectionChanged fires even when no row matches.
        For Each plItem In Me.Controls
            If plItem.Project Is Project Then
                SelectedItem = plItem
                Exit For
            End If
        Next
        RaiseEvent SelectionChanged()
    End Sub


    Public Shadows Event DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
    Private Sub ProjectList_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragOver
        RaiseEvent DragOver(sender, e)
    End Sub
    Public Shadows Event DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
    Private Sub ProjectList_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        RaiseEvent DragDrop(sender, e)
    End Sub

End Class
End Namespace
