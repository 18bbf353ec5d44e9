Namespace UI
    Partial Public Class ChapterDialog
        Inherits System.Windows.Forms.Form

        'Das Formular überschreibt den Löschvorgang der Basisklasse
        'um Komponenten zu bereinigen.
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        'Wird vom Windows Form-Designer benötigt.
        Private components As System.ComponentModel.IContainer

        Friend WithEvents txtChapterPoint As Muxxi.UI.TimeBox
        Friend WithEvents btnOpenList As Muxxi.UI.ImageButton
        Friend WithEvents btnSaveList As Muxxi.UI.ImageButton
        Friend WithEvents btnNewPoint As Muxxi.UI.ImageButton
        Friend WithEvents btnDelPoint As Muxxi.UI.ImageButton
        Friend WithEvents lsvChapters As System.Windows.Forms.ListView
        Friend WithEvents clmTime As System.Windows.Forms.ColumnHeader
        Friend WithEvents btnAbort As System.Windows.Forms.Button
        Friend WithEvents btnSave As System.Windows.Forms.Button
        Friend WithEvents QuickInfo As System.Windows.Forms.ToolTip
        Friend WithEvents btnDelAllPoints As Muxxi.UI.ImageButton

        'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
        'Sie kann mit dem Windows Form-Designer modifiziert werden.  
        'Die Verwendung des Code-Editors zum Bearbeiten ist nicht möglich.
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.lsvChapters = New System.Windows.Forms.ListView()
            Me.clmTime = New System.Windows.Forms.ColumnHeader()
            Me.txtChapterPoint = New Muxxi.UI.TimeBox()
            Me.btnOpenList = New Muxxi.UI.ImageButton()
            Me.btnSaveList = New Muxxi.UI.ImageButton()
            Me.btnNewPoint = New Muxxi.UI.ImageButton()
            Me.btnDelPoint = New Muxxi.UI.ImageButton()
            Me.btnAbort = New System.Windows.Forms.Button()
            Me.btnSave = New System.Windows.Forms.Button()
            Me.QuickInfo = New System.Windows.Forms.ToolTip(Me.components)
            Me.btnDelAllPoints = New Muxxi.UI.ImageButton()
            Me.SuspendLayout()
            '
            'lsvChapters
            '
            Me.lsvChapters.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmTime})
            Me.lsvChapters.FullRowSelect = True
            Me.lsvChapters.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
            Me.lsvChapters.HideSelection = False
            Me.lsvChapters.Location = New System.Drawing.Point(8, 8)
            Me.lsvChapters.MultiSelect = False
            Me.lsvChapters.Name = "lsvChapters"
            Me.lsvChapters.Size = New System.Drawing.Size(128, 160)
            Me.lsvChapters.Sorting = System.Windows.Forms.SortOrder.Ascending
            Me.lsvChapters.TabIndex = 0
            Me.lsvChapters.View = System.Windows.Forms.View.Details
            '
            'clmTime
            '
            Me.clmTime.Text = "Zeit"
            Me.clmTime.Width = 99
            '
            'txtChapterPoint
            '
            Me.txtChapterPoint.BackColor = System.Drawing.SystemColors.Window
            Me.txtChapterPoint.Enabled = False
            Me.txtChapterPoint.Location = New System.Drawing.Point(8, 176)
            Me.txtChapterPoint.Name = "txtChapterPoint"
            Me.txtChapterPoint.Size = New System.Drawing.Size(128, 20)
            Me.txtChapterPoint.TabIndex = 1
            '
            'btnOpenList
            '
            Me.btnOpenList.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnOpenList.GenerateDisabledImage = True
            Me.btnOpenList.Location = New System.Drawing.Point(140, 8)
            Me.btnOpenList.Name = "btnOpenList"
            Me.btnOpenList.Size = New System.Drawing.Size(24, 24)
            Me.btnOpenList.TabIndex = 44
            Me.btnOpenList.Tag = "OpenList"
            Me.btnOpenList.ThemedImage = Nothing
            Me.QuickInfo.SetToolTip(Me.btnOpenList, "Kapitelliste öffnen")
            '
            'btnSaveList
            '
            Me.btnSaveList.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnSaveList.GenerateDisabledImage = True
            Me.btnSaveList.Location = New System.Drawing.Point(140, 32)
            Me.btnSaveList.Name = "btnSaveList"
            Me.btnSaveList.Size = New System.Drawing.Size(24, 24)
            Me.btnSaveList.TabIndex = 45
            Me.btnSaveList.Tag = "SaveList"
            Me.btnSaveList.ThemedImage = Nothing
            Me.QuickInfo.SetToolTip(Me.btnSaveList, "Kapitelliste speichern")
            '
            'btnNewPoint
            '
            Me.btnNewPoint.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnNewPoint.GenerateDisabledImage = True
            Me.btnNewPoint.Location = New System.Drawing.Point(140, 96)
            Me.btnNewPoint.Name = "btnNewPoint"
            Me.btnNewPoint.Size = New System.Drawing.Size(24, 24)
            Me.btnNewPoint.TabIndex = 46
            Me.btnNewPoint.Tag = "NewPoint"
            Me.btnNewPoint.ThemedImage = Nothing
            Me.QuickInfo.SetToolTip(Me.btnNewPoint, "Neue Kapitelmarke hinzufügen")
            '
            'btnDelPoint
            '
            Me.btnDelPoint.Enabled = False
            Me.btnDelPoint.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnDelPoint.GenerateDisabledImage = True
            Me.btnDelPoint.Location = New System.Drawing.Point(140, 120)
            Me.btnDelPoint.Name = "btnDelPoint"
            Me.btnDelPoint.Size = New System.Drawing.Size(24, 24)
            Me.btnDelPoint.TabIndex = 47
            Me.btnDelPoint.Tag = "DelPoint"
            Me.btnDelPoint.ThemedImage = Nothing
            Me.QuickInfo.SetToolTip(Me.btnDelPoint, "Markierte Kapitelmarke löschen")
            '
            'btnAbort
            '
            Me.btnAbort.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnAbort.Location = New System.Drawing.Point(88, 208)
            Me.btnAbort.Name = "btnAbort"
            Me.btnAbort.TabIndex = 49
            Me.btnAbort.Text = "Abbrechen"
            '
            'btnSave
            '
            Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnSave.Location = New System.Drawing.Point(8, 208)
            Me.btnSave.Name = "btnSave"
            Me.btnSave.TabIndex = 48
            Me.btnSave.Text = "Speichern"
            '
            'btnDelAllPoints
            '
            Me.btnDelAllPoints.Enabled = False
            Me.btnDelAllPoints.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnDelAllPoints.GenerateDisabledImage = True
            Me.btnDelAllPoints.Location = New System.Drawing.Point(140, 144)
            Me.btnDelAllPoints.Name = "btnDelAllPoints"
            Me.btnDelAllPoints.Size = New System.Drawing.Size(24, 24)
            Me.btnDelAllPoints.TabIndex = 50
            Me.btnDelAllPoints.Tag = "DelAllPoints"
            Me.btnDelAllPoints.ThemedImage = Nothing
            Me.QuickInfo.SetToolTip(Me.btnDelAllPoints, "Alle Kapitelmarken löschen")
            '
            'ChapterDialog
            '
            Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
            Me.ClientSize = New System.Drawing.Size(170, 238)
            Me.Controls.Add(Me.btnDelAllPoints)
            Me.Controls.Add(Me.btnAbort)
            Me.Controls.Add(Me.btnSave)
            Me.Controls.Add(Me.btnDelPoint)
            Me.Controls.Add(Me.btnNewPoint)
            Me.Controls.Add(Me.btnSaveList)
            Me.Controls.Add(Me.btnOpenList)
            Me.Controls.Add(Me.txtChapterPoint)
            Me.Controls.Add(Me.lsvChapters)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
            Me.Name = "ChapterlistDialog"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Kapitelliste"
            Me.ResumeLayout(False)

        End Sub

    End Class
End Namespace
