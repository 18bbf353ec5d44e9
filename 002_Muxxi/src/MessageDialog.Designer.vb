Partial Public Class MessageDialog

    Partial Private Class Dialog
        Inherits System.Windows.Forms.Form

#Region " Vom Windows Form-Designer generierter Code "

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

#Region " Wird vom Windows Form-Designer benötigt. "
        Private components As System.ComponentModel.IContainer
#End Region

        'WICHTIG: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
        'Sie kann mit dem Windows Form-Designer modifiziert werden.
        'Verwenden Sie nicht den Code-Editor zur Bearbeitung.
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.lblText = New System.Windows.Forms.Label
            Me.Picture = New System.Windows.Forms.PictureBox
            Me.cbxSameAnswer = New System.Windows.Forms.CheckBox
            Me.SuspendLayout()
            '
            'lblText
            '
            Me.lblText.BackColor = System.Drawing.SystemColors.Control
            Me.lblText.Location = New System.Drawing.Point(64, 16)
            Me.lblText.Name = "lblText"
            Me.lblText.Size = New System.Drawing.Size(328, 40)
            Me.lblText.TabIndex = 0
            '
            'Picture
            '
            Me.Picture.Location = New System.Drawing.Point(16, 16)
            Me.Picture.Name = "Picture"
            Me.Picture.Size = New System.Drawing.Size(32, 32)
            Me.Picture.TabIndex = 1
            Me.Picture.TabStop = False
            '
            'cbxSameAnswer
            '
            Me.cbxSameAnswer.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.cbxSameAnswer.Location = New System.Drawing.Point(8, 80)
            Me.cbxSameAnswer.Name = "cbxSameAnswer"
            Me.cbxSameAnswer.Size = New System.Drawing.Size(120, 24)
            Me.cbxSameAnswer.TabIndex = 2
            Me.cbxSameAnswer.Text = "Nicht erneut fragen"
            '
            'Dialog
            '
            Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
            Me.ClientSize = New System.Drawing.Size(402, 104)
            Me.ControlBox = False
            Me.Controls.Add(Me.cbxSameAnswer)
            Me.Controls.Add(Me.Picture)
            Me.Controls.Add(Me.lblText)
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "Dialog"
            Me.Text = "Dialog"
            Me.ResumeLayout(False)

        End Sub

        Private WithEvents lblText As System.Windows.Forms.Label
        Private WithEvents Picture As System.Windows.Forms.PictureBox
        Friend WithEvents cbxSameAnswer As System.Windows.Forms.CheckBox

#End Region

    End Class

End Class
