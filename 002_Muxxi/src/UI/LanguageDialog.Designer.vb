Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LanguageDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lbxLanguage As System.Windows.Forms.ListBox
    Friend WithEvents btnAbort As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbxLanguage = New System.Windows.Forms.ListBox
        Me.btnAbort = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lbxLanguage
        '
        Me.lbxLanguage.Location = New System.Drawing.Point(8, 8)
        Me.lbxLanguage.Name = "lbxLanguage"
        Me.lbxLanguage.Size = New System.Drawing.Size(288, 160)
        Me.lbxLanguage.TabIndex = 0
        '
        'btnAbort
        '
        Me.btnAbort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAbort.Location = New System.Drawing.Point(172, 176)
        Me.btnAbort.Name = "btnAbort"
        Me.btnAbort.TabIndex = 4
        Me.btnAbort.Text = "Abbrechen"
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.Location = New System.Drawing.Point(60, 176)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Speichern"
        '
        'LanguageDialog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(306, 208)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnAbort, Me.btnSave, Me.lbxLanguage})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "LanguageDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sprache wählen für..."
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
