Namespace UI
Partial Class ShowDVDMenu
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pbxDVDMenu As System.Windows.Forms.PictureBox
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ShowDVDMenu))
        Me.pbxDVDMenu = New System.Windows.Forms.PictureBox()
        Me.SuspendLayout()
        '
        'pbxDVDMenu
        '
        Me.pbxDVDMenu.Location = New System.Drawing.Point(0, 0)
        Me.pbxDVDMenu.Name = "pbxDVDMenu"
        Me.pbxDVDMenu.Size = New System.Drawing.Size(720, 576)
        Me.pbxDVDMenu.TabIndex = 0
        Me.pbxDVDMenu.TabStop = False
        '
        'ShowDVDMenu
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(720, 573)
        Me.Controls.Add(Me.pbxDVDMenu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ShowDVDMenu"
        Me.Text = "Vorschau auf das DVD-Menü"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
