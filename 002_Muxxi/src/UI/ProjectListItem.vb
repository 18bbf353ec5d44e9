' Draws one project as a single owner-painted row with its name, its type, a German movie-count
' label and its output path. The control holds the project it was built with and repaints whenever
' that project raises TextChanged, and setting Selected switches between a plain white row and a
' highlighted row with a border.
Option Explicit On
Option Strict On
Imports MultiMediaFile
Imports System.Drawing

Namespace UI
Public Class ProjectListItem
    Inherits Control

    Private WithEvents _project As Data.Project
    Private ShowBorder As Boolean = False

    Public Sub New(ByVal Project As Data.Project)
        Me._project = Project
        Me.InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.AllowDrop = True
        Me.BackColor = Color.White
        Me.ForeColor = Color.Black
    End Sub

    Public ReadOnly Property Project() As Data.Project
        Get
            Return Me._project
        End Get
    End Property

    Private Sub _project_TextChanged() Handles _project.TextChanged
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' CShort throws an OverflowException once the collection holds more than 32767 movies. E.g. 0
    ''' gives "Kein", 1 gives "1 Film" and 3 gives "3 Filme".
    ''' </summary>
    Private Function GetMoviesCount() As String
        Dim count As Short = CShort(Me.Project.Movies.Count)
        Select Case count
            Case 0
                Return "Kein"
            Case 1
                Return "1 Film"
            Case Else
                Return String.Format("{0} Filme", count)
        End Select
    End Function


    Public Overrides Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As Color)
            MyBase.BackColor = value
        End Set
    End Property

    Public Overrides Property ForeColor() As Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(ByVal value As Color)
            MyBase.ForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' Write-only. The BackColor change asks for the repaint, and since painting happens later,
    ''' ShowBorder is already updated by the time OnPaint reads it.
    ''' </summary>
    WriteOnly Property Selected() As Boolean
        Set(ByVal Value As Boolean)
            Select Case Value
                Case True
                    Me.BackColor = SystemColors.InactiveBorder
                    Me.ShowBorder = True
                Case False
                    Me.BackColor = Color.White
                    Me.ShowBorder = False
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Columns sit at fixed pixel positions: the name is cut with an ellipsis to a 150-pixel box
    ''' from x 5, the type starts at x 160 and the count label at x 190.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        e.Graphics.FillRectangle(New SolidBrush(Me.BackColor), Me.ClientRectangle)
        If ShowBorder Then
            e.Graphics.DrawRectangle(New Pen(SystemColors.InactiveCaption), New Rectangle(0, 0, Me.Width - 1, Me.Height - 1))
        End If
        Dim sf As New StringFormat
        sf.FormatFlags = StringFormatFlags.NoWrap
        sf.Trimming = StringTrimming.EllipsisCharacter

        e.Graphics.DrawString(Project.Text, Font, New SolidBrush(ForeColor), New RectangleF(5, 0, 150, 20), sf)
        e.Graphics.DrawString(Project.Type.ToString, Font, New SolidBrush(ForeColor), 160, 0)
        e.Graphics.DrawString(Me.GetMoviesCount, Font, New SolidBrush(ForeColor), 190, 0)

        Dim sfPath As New StringFormat
        sfPath.FormatFlags = StringFormatFlags.NoWrap
        sfPath.Trimming = StringTrimming.EllipsisPath

        ' EllipsisPath trims the middle of the path and keeps its end; the box starts at x 250 and
        ' is Width − 250 wide, e.g. 150 pixels in a 400-pixel control.
        e.Graphics.DrawString(Project.OutputPath, Font, New SolidBrush(ForeColor), New RectangleF(250, 0, Width - 250, 20), sfPath)
    End Sub
End Class
End Namespace
