<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class MenuView
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnBackground As Muxxi.UI.ImageButton
    Friend WithEvents txtBackground As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents updPauseAfterTitle As System.Windows.Forms.NumericUpDown
    Friend WithEvents cbxShowDVDTitle As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents pbxSelectedColor As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pbxHighlightColor As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pbxButtonColor As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pbxTitleColor As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbxBackgroundColor As System.Windows.Forms.PictureBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label8 = New System.Windows.Forms.Label
        Me.btnBackground = New Muxxi.UI.ImageButton
        Me.txtBackground = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.updPauseAfterTitle = New System.Windows.Forms.NumericUpDown
        Me.cbxShowDVDTitle = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.pbxSelectedColor = New System.Windows.Forms.PictureBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.pbxHighlightColor = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.pbxButtonColor = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.pbxTitleColor = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.pbxBackgroundColor = New System.Windows.Forms.PictureBox
        CType(Me.updPauseAfterTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 16)
        Me.Label8.TabIndex = 35
        Me.Label8.Text = "Hintergrundbild"
        '
        'btnBackground
        '
        Me.btnBackground.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBackground.GenerateDisabledImage = True
        Me.btnBackground.Location = New System.Drawing.Point(264, 24)
        Me.btnBackground.Name = "btnBackground"
        Me.btnBackground.Size = New System.Drawing.Size(24, 24)
        Me.btnBackground.TabIndex = 34
        Me.btnBackground.ThemedImage = Nothing
        '
        'txtBackground
        '
        Me.txtBackground.Location = New System.Drawing.Point(8, 24)
        Me.txtBackground.Name = "txtBackground"
        Me.txtBackground.Size = New System.Drawing.Size(248, 20)
        Me.txtBackground.TabIndex = 33
        Me.txtBackground.Text = ""
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(48, 216)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(184, 20)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "Sekunden Pause nach einem Titel"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'updPauseAfterTitle
        '
        Me.updPauseAfterTitle.Location = New System.Drawing.Point(8, 216)
        Me.updPauseAfterTitle.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.updPauseAfterTitle.Name = "updPauseAfterTitle"
        Me.updPauseAfterTitle.Size = New System.Drawing.Size(40, 20)
        Me.updPauseAfterTitle.TabIndex = 31
        Me.updPauseAfterTitle.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cbxShowDVDTitle
        '
        Me.cbxShowDVDTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxShowDVDTitle.Location = New System.Drawing.Point(8, 192)
        Me.cbxShowDVDTitle.Name = "cbxShowDVDTitle"
        Me.cbxShowDVDTitle.Size = New System.Drawing.Size(216, 24)
        Me.cbxShowDVDTitle.TabIndex = 30
        Me.cbxShowDVDTitle.Text = "DVD-Titel anzeigen"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(56, 152)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 24)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Selected"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbxSelectedColor
        '
        Me.pbxSelectedColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxSelectedColor.Location = New System.Drawing.Point(16, 152)
        Me.pbxSelectedColor.Name = "pbxSelectedColor"
        Me.pbxSelectedColor.Size = New System.Drawing.Size(32, 24)
        Me.pbxSelectedColor.TabIndex = 28
        Me.pbxSelectedColor.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(56, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 24)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Highlight"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbxHighlightColor
        '
        Me.pbxHighlightColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxHighlightColor.Location = New System.Drawing.Point(16, 128)
        Me.pbxHighlightColor.Name = "pbxHighlightColor"
        Me.pbxHighlightColor.Size = New System.Drawing.Size(32, 24)
        Me.pbxHighlightColor.TabIndex = 26
        Me.pbxHighlightColor.TabStop = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(56, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 24)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Buttonfarbe"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbxButtonColor
        '
        Me.pbxButtonColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxButtonColor.Location = New System.Drawing.Point(16, 104)
        Me.pbxButtonColor.Name = "pbxButtonColor"
        Me.pbxButtonColor.Size = New System.Drawing.Size(32, 24)
        Me.pbxButtonColor.TabIndex = 24
        Me.pbxButtonColor.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(56, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 24)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Titelfarbe"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbxTitleColor
        '
        Me.pbxTitleColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxTitleColor.Location = New System.Drawing.Point(16, 80)
        Me.pbxTitleColor.Name = "pbxTitleColor"
        Me.pbxTitleColor.Size = New System.Drawing.Size(32, 24)
        Me.pbxTitleColor.TabIndex = 22
        Me.pbxTitleColor.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(56, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 24)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Hintergrundfarbe"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbxBackgroundColor
        '
        Me.pbxBackgroundColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxBackgroundColor.Location = New System.Drawing.Point(16, 56)
        Me.pbxBackgroundColor.Name = "pbxBackgroundColor"
        Me.pbxBackgroundColor.Size = New System.Drawing.Size(32, 24)
        Me.pbxBackgroundColor.TabIndex = 20
        Me.pbxBackgroundColor.TabStop = False
        '
        'MenuView
        '
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.btnBackground)
        Me.Controls.Add(Me.txtBackground)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.updPauseAfterTitle)
        Me.Controls.Add(Me.cbxShowDVDTitle)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.pbxSelectedColor)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.pbxHighlightColor)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.pbxButtonColor)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.pbxTitleColor)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pbxBackgroundColor)
        Me.Name = "MenuView"
        Me.Size = New System.Drawing.Size(296, 248)
        CType(Me.updPauseAfterTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
