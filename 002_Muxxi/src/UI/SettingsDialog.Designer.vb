Imports Muxxi.Data.LanguageList
Imports Muxxi.OUTPUT

Namespace UI
Partial Class SettingsDialog
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents btnAbort As System.Windows.Forms.Button
    Friend WithEvents pnlSettings As System.Windows.Forms.Panel
    Friend WithEvents SettingsTree As System.Windows.Forms.TreeView
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnLoadLayout As System.Windows.Forms.Button
    Friend WithEvents btnSaveLayout As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAbort = New System.Windows.Forms.Button()
        Me.pnlSettings = New System.Windows.Forms.Panel()
        Me.SettingsTree = New System.Windows.Forms.TreeView()
        Me.btnLoadLayout = New System.Windows.Forms.Button()
        Me.btnSaveLayout = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(320, 296)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 11
        Me.btnOK.Text = "OK"
        '
        'btnAbort
        '
        Me.btnAbort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAbort.Location = New System.Drawing.Point(400, 296)
        Me.btnAbort.Name = "btnAbort"
        Me.btnAbort.TabIndex = 10
        Me.btnAbort.Text = "Abbrechen"
        '
        'pnlSettings
        '
        Me.pnlSettings.Location = New System.Drawing.Point(176, 8)
        Me.pnlSettings.Name = "pnlSettings"
        Me.pnlSettings.Size = New System.Drawing.Size(296, 280)
        Me.pnlSettings.TabIndex = 9
        '
        'SettingsTree
        '
        Me.SettingsTree.HideSelection = False
        Me.SettingsTree.ImageIndex = -1
        Me.SettingsTree.Location = New System.Drawing.Point(8, 8)
        Me.SettingsTree.Name = "SettingsTree"
        Me.SettingsTree.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Output"), New System.Windows.Forms.TreeNode("Temp"), New System.Windows.Forms.TreeNode("UDREC"), New System.Windows.Forms.TreeNode("automatische Verarbeitung"), New System.Windows.Forms.TreeNode("LOG"), New System.Windows.Forms.TreeNode("DVD"), New System.Windows.Forms.TreeNode("DVD-Menü"), New System.Windows.Forms.TreeNode("Dateien")})
        Me.SettingsTree.Scrollable = False
        Me.SettingsTree.SelectedImageIndex = -1
        Me.SettingsTree.Size = New System.Drawing.Size(160, 280)
        Me.SettingsTree.TabIndex = 8
        '
        'btnLoadLayout
        '
        Me.btnLoadLayout.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLoadLayout.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLoadLayout.Location = New System.Drawing.Point(8, 296)
        Me.btnLoadLayout.Name = "btnLoadLayout"
        Me.btnLoadLayout.Size = New System.Drawing.Size(104, 23)
        Me.btnLoadLayout.TabIndex = 12
        Me.btnLoadLayout.Text = "Layout laden"
        '
        'btnSaveLayout
        '
        Me.btnSaveLayout.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSaveLayout.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveLayout.Location = New System.Drawing.Point(120, 296)
        Me.btnSaveLayout.Name = "btnSaveLayout"
        Me.btnSaveLayout.Size = New System.Drawing.Size(104, 23)
        Me.btnSaveLayout.TabIndex = 13
        Me.btnSaveLayout.Text = "Layout speichern"
        '
        'SettingsDialog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(482, 328)
        Me.Controls.Add(Me.btnSaveLayout)
        Me.Controls.Add(Me.btnLoadLayout)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnAbort)
        Me.Controls.Add(Me.pnlSettings)
        Me.Controls.Add(Me.SettingsTree)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "SettingsDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Einstellungen"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
