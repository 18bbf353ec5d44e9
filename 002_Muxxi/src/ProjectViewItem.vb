''' <summary>
''' Holds the rectangle of one item in a project view, tests whether a mouse point falls inside it
''' and shortens a caption to fit a pixel width. SetBounds always places the item at X 0 and always
''' makes it one pixel shorter than the given height. When the item is to scroll, SetBounds also
''' makes it 17 pixels narrower. ClipText sets ToolTipText as a side effect: the full text when it
''' had to shorten the caption, and empty when the text already fit.
''' </summary>
Public Class ProjectViewItem
    Public Const BorderSize As Integer = 1

    Private m_bounds As Rectangle
    Public ToolTipText As String = String.Empty

    Public Sub SetBounds(ByVal Y As Integer, ByVal Width As Integer, ByVal Height As Integer, ByVal Scroll As Boolean)
        If Scroll Then
            Me.Bounds = New Rectangle(0, Y, Width - 17, Height - 1)
        Else
            Me.Bounds = New Rectangle(0, Y, Width, Height - 1)
        End If
    End Sub
    Public Property Bounds() As Rectangle
        Get
            Return m_bounds
        End Get
        Set(ByVal Value As Rectangle)
            m_bounds = Value
        End Set
    End Property
    Public ReadOnly Property IsMouseMove(ByVal e As MouseEventArgs) As Boolean
        Get
            ' The edges count as inside on both axes, so a point at Bounds.X + Bounds.Width still
            ' hits, unlike Rectangle.Contains; IsMouseDown below runs the same test.
            If e.X >= Bounds.X AndAlso e.X <= Bounds.X + Bounds.Width AndAlso _
            e.Y >= Bounds.Y AndAlso e.Y <= Bounds.Y + Bounds.Height Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
    Default Public ReadOnly Property IsMouseDown(ByVal e As MouseEventArgs) As Boolean
        Get
            If e.X >= Bounds.X AndAlso e.X <= Bounds.X + Bounds.Width AndAlso _
            e.Y >= Bounds.Y AndAlso e.Y <= Bounds.Y + Bounds.Height Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public Function ClipText(ByVal text As String, ByVal Font As Font, ByVal g As Graphics, ByVal ToWidth As Integer) As String
        Dim size As SizeF = g.MeasureString(text, Font)

        If size.Width <= ToWidth Then
            ToolTipText = String.Empty
            Return text
        Else
            ' Drops one character from the end per pass and appends "...", so "Hello" is tried as
            ' "Hell...", then "Hel...", down to "..." alone; the first candidate that fits is
            ' returned.
            For i As Integer = text.Length - 1 To 0 Step -1
                Dim str As String = text.Substring(0, i) + "..."
                size = g.MeasureString(str, Font)
                If size.Width <= ToWidth Then
                    ToolTipText = text
                    Return str
                End If
            Next
            ' Reached only when even "..." is wider than ToWidth; ToolTipText keeps its previous
            ' value here.
            Return ""
        End If
    End Function
End Class
