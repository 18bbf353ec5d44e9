Namespace Settings
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Panel_DVDMenu
    Inherits System.Windows.Forms.UserControl

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Panel_DVDMenu))
        Me.Label5 = New System.Windows.Forms.Label
        Me.pbxBackgroundColor = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.pbxTitleColor = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.pbxButtonColor = New System.Windows.Forms.PictureBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.pbxHighlightColor = New System.Windows.Forms.PictureBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.pbxSelectedColor = New System.Windows.Forms.PictureBox
        Me.updPauseAfterTitle = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnBackground = New Muxxi.UI.ImageButton
        Me.txtBackground = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.btnFont = New Muxxi.UI.ImageButton
        Me.txtFont = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtFontSize = New System.Windows.Forms.TextBox
        Me.txtFontMovie = New System.Windows.Forms.TextBox
        Me.txtFontSizeMovie = New System.Windows.Forms.TextBox
        Me.btnFontMovie = New Muxxi.UI.ImageButton
        Me.Label10 = New System.Windows.Forms.Label
        Me.btnPreview = New Muxxi.UI.ImageButton
        Me.btnAlignment = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        CType(Me.updPauseAfterTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(296, 23)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "DVD-Menü"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbxBackgroundColor
        '
        Me.pbxBackgroundColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxBackgroundColor.Location = New System.Drawing.Point(16, 80)
        Me.pbxBackgroundColor.Name = "pbxBackgroundColor"
        Me.pbxBackgroundColor.Size = New System.Drawing.Size(32, 24)
        Me.pbxBackgroundColor.TabIndex = 4
        Me.pbxBackgroundColor.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(56, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 24)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Hintergrundfarbe"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(56, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 24)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Titelfarbe"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbxTitleColor
        '
        Me.pbxTitleColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxTitleColor.Location = New System.Drawing.Point(16, 104)
        Me.pbxTitleColor.Name = "pbxTitleColor"
        Me.pbxTitleColor.Size = New System.Drawing.Size(32, 24)
        Me.pbxTitleColor.TabIndex = 6
        Me.pbxTitleColor.TabStop = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(56, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 24)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Buttonfarbe"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbxButtonColor
        '
        Me.pbxButtonColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxButtonColor.Location = New System.Drawing.Point(16, 128)
        Me.pbxButtonColor.Name = "pbxButtonColor"
        Me.pbxButtonColor.Size = New System.Drawing.Size(32, 24)
        Me.pbxButtonColor.TabIndex = 8
        Me.pbxButtonColor.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(200, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 24)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Highlight"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbxHighlightColor
        '
        Me.pbxHighlightColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxHighlightColor.Location = New System.Drawing.Point(160, 104)
        Me.pbxHighlightColor.Name = "pbxHighlightColor"
        Me.pbxHighlightColor.Size = New System.Drawing.Size(32, 24)
        Me.pbxHighlightColor.TabIndex = 10
        Me.pbxHighlightColor.TabStop = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(200, 128)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 24)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Selected"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbxSelectedColor
        '
        Me.pbxSelectedColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxSelectedColor.Location = New System.Drawing.Point(160, 128)
        Me.pbxSelectedColor.Name = "pbxSelectedColor"
        Me.pbxSelectedColor.Size = New System.Drawing.Size(32, 24)
        Me.pbxSelectedColor.TabIndex = 12
        Me.pbxSelectedColor.TabStop = False
        '
        'updPauseAfterTitle
        '
        Me.updPauseAfterTitle.Location = New System.Drawing.Point(8, 251)
        Me.updPauseAfterTitle.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.updPauseAfterTitle.Name = "updPauseAfterTitle"
        Me.updPauseAfterTitle.Size = New System.Drawing.Size(40, 20)
        Me.updPauseAfterTitle.TabIndex = 15
        Me.updPauseAfterTitle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.updPauseAfterTitle.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(48, 251)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(176, 20)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Sekunden Pause nach einem Titel"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnBackground
        '
        Me.btnBackground.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBackground.GenerateDisabledImage = True
        Me.btnBackground.Image = CType(resources.GetObject("btnBackground.Image"), System.Drawing.Image)
        Me.btnBackground.Location = New System.Drawing.Point(264, 46)
        Me.btnBackground.Name = "btnBackground"
        Me.btnBackground.Size = New System.Drawing.Size(24, 24)
        Me.btnBackground.TabIndex = 18
        Me.btnBackground.ThemedImage = Nothing
        '
        'txtBackground
        '
        Me.txtBackground.Location = New System.Drawing.Point(8, 48)
        Me.txtBackground.Name = "txtBackground"
        Me.txtBackground.Size = New System.Drawing.Size(248, 20)
        Me.txtBackground.TabIndex = 17
        Me.txtBackground.Text = ""
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 16)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "Hintergrundbild"
        '
        'btnFont
        '
        Me.btnFont.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFont.GenerateDisabledImage = True
        Me.btnFont.Image = CType(resources.GetObject("btnFont.Image"), System.Drawing.Image)
        Me.btnFont.Location = New System.Drawing.Point(237, 174)
        Me.btnFont.Name = "btnFont"
        Me.btnFont.Size = New System.Drawing.Size(24, 24)
        Me.btnFont.TabIndex = 20
        Me.btnFont.ThemedImage = Nothing
        '
        'txtFont
        '
        Me.txtFont.Location = New System.Drawing.Point(8, 176)
        Me.txtFont.Name = "txtFont"
        Me.txtFont.ReadOnly = True
        Me.txtFont.Size = New System.Drawing.Size(176, 20)
        Me.txtFont.TabIndex = 21
        Me.txtFont.Text = ""
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 160)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(160, 16)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Font für Titel"
        '
        'txtFontSize
        '
        Me.txtFontSize.Location = New System.Drawing.Point(192, 176)
        Me.txtFontSize.Name = "txtFontSize"
        Me.txtFontSize.ReadOnly = True
        Me.txtFontSize.Size = New System.Drawing.Size(40, 20)
        Me.txtFontSize.TabIndex = 23
        Me.txtFontSize.Text = ""
        Me.txtFontSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtFontMovie
        '
        Me.txtFontMovie.Location = New System.Drawing.Point(8, 216)
        Me.txtFontMovie.Name = "txtFontMovie"
        Me.txtFontMovie.ReadOnly = True
        Me.txtFontMovie.Size = New System.Drawing.Size(176, 20)
        Me.txtFontMovie.TabIndex = 25
        Me.txtFontMovie.Text = ""
        '
        'txtFontSizeMovie
        '
        Me.txtFontSizeMovie.Location = New System.Drawing.Point(192, 216)
        Me.txtFontSizeMovie.Name = "txtFontSizeMovie"
        Me.txtFontSizeMovie.ReadOnly = True
        Me.txtFontSizeMovie.Size = New System.Drawing.Size(40, 20)
        Me.txtFontSizeMovie.TabIndex = 26
        Me.txtFontSizeMovie.Text = ""
        Me.txtFontSizeMovie.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnFontMovie
        '
        Me.btnFontMovie.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFontMovie.GenerateDisabledImage = True
        Me.btnFontMovie.Image = CType(resources.GetObject("btnFontMovie.Image"), System.Drawing.Image)
        Me.btnFontMovie.Location = New System.Drawing.Point(237, 214)
        Me.btnFontMovie.Name = "btnFontMovie"
        Me.btnFontMovie.Size = New System.Drawing.Size(24, 24)
        Me.btnFontMovie.TabIndex = 28
        Me.btnFontMovie.ThemedImage = Nothing
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(192, 160)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 16)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "Größe"
        '
        'btnPreview
        '
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPreview.GenerateDisabledImage = True
        Me.btnPreview.Location = New System.Drawing.Point(224, 248)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(64, 24)
        Me.btnPreview.TabIndex = 32
        Me.btnPreview.Text = "Vorschau"
        Me.btnPreview.ThemedImage = Nothing
        '
        'btnAlignment
        '
        Me.btnAlignment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAlignment.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAlignment.Location = New System.Drawing.Point(265, 174)
        Me.btnAlignment.Name = "btnAlignment"
        Me.btnAlignment.Size = New System.Drawing.Size(24, 64)
        Me.btnAlignment.TabIndex = 33
        Me.btnAlignment.Text = "A L I G N"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 200)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(168, 16)
        Me.Label11.TabIndex = 34
        Me.Label11.Text = "Font für Film"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(192, 200)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 16)
        Me.Label12.TabIndex = 35
        Me.Label12.Text = "Größe"
        '
        'Panel_DVDMenu
        '
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.btnAlignment)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnFontMovie)
        Me.Controls.Add(Me.txtFontSizeMovie)
        Me.Controls.Add(Me.txtFontMovie)
        Me.Controls.Add(Me.txtFontSize)
        Me.Controls.Add(Me.txtFont)
        Me.Controls.Add(Me.btnFont)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.btnBackground)
        Me.Controls.Add(Me.txtBackground)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.updPauseAfterTitle)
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
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Name = "Panel_DVDMenu"
        Me.Size = New System.Drawing.Size(296, 280)
        CType(Me.updPauseAfterTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents pbxBackgroundColor As System.Windows.Forms.PictureBox
    Private WithEvents pbxTitleColor As System.Windows.Forms.PictureBox
    Private WithEvents pbxButtonColor As System.Windows.Forms.PictureBox
    Private WithEvents pbxHighlightColor As System.Windows.Forms.PictureBox
    Private WithEvents pbxSelectedColor As System.Windows.Forms.PictureBox
    Private WithEvents updPauseAfterTitle As System.Windows.Forms.NumericUpDown
    Private WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnBackground As Muxxi.UI.ImageButton
    Friend WithEvents txtBackground As System.Windows.Forms.TextBox
    Friend WithEvents btnFont As Muxxi.UI.ImageButton
    Friend WithEvents txtFont As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtFontMovie As System.Windows.Forms.TextBox
    Friend WithEvents btnFontMovie As Muxxi.UI.ImageButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnPreview As Muxxi.UI.ImageButton
    Friend WithEvents btnAlignment As System.Windows.Forms.Button
    Friend WithEvents txtFontSize As System.Windows.Forms.TextBox
    Friend WithEvents txtFontSizeMovie As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label

End Class
End Namespace
