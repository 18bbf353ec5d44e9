Partial Class MovieView
	Inherits System.Windows.Forms.UserControl

	'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Wird vom Windows Form Designer benötigt
	Private components As System.ComponentModel.IContainer

	Friend WithEvents grpAutoCut As System.Windows.Forms.GroupBox
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents updAsplit As System.Windows.Forms.NumericUpDown
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents lblVsplit2 As System.Windows.Forms.Label
	Friend WithEvents updVsplit As System.Windows.Forms.NumericUpDown
	Friend WithEvents lblVsplit As System.Windows.Forms.Label
	Friend WithEvents cbxGenerateIDD As System.Windows.Forms.CheckBox
	Friend WithEvents txtFilmLength As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents txtChapterLength As System.Windows.Forms.TextBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents btnOpenChapterlist As Muxxi.UI.ImageButton
	'HINWEIS: Die folgende Prozedur ist für den Windows Form Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form Designer möglich.  
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MovieView))
		Me.grpAutoCut = New System.Windows.Forms.GroupBox()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.updAsplit = New System.Windows.Forms.NumericUpDown()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.lblVsplit2 = New System.Windows.Forms.Label()
		Me.updVsplit = New System.Windows.Forms.NumericUpDown()
		Me.lblVsplit = New System.Windows.Forms.Label()
		Me.cbxGenerateIDD = New System.Windows.Forms.CheckBox()
		Me.txtFilmLength = New System.Windows.Forms.TextBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.txtChapterLength = New System.Windows.Forms.TextBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.btnOpenChapterlist = New Muxxi.UI.ImageButton()
		Me.grpAutoCut.SuspendLayout()
		CType(Me.updAsplit, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.updVsplit, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'grpAutoCut
		'
		Me.grpAutoCut.Controls.Add(Me.Label5)
		Me.grpAutoCut.Controls.Add(Me.updAsplit)
		Me.grpAutoCut.Controls.Add(Me.Label6)
		Me.grpAutoCut.Controls.Add(Me.lblVsplit2)
		Me.grpAutoCut.Controls.Add(Me.updVsplit)
		Me.grpAutoCut.Controls.Add(Me.lblVsplit)
		Me.grpAutoCut.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.grpAutoCut.Location = New System.Drawing.Point(8, 8)
		Me.grpAutoCut.Name = "grpAutoCut"
		Me.grpAutoCut.Size = New System.Drawing.Size(224, 64)
		Me.grpAutoCut.TabIndex = 58
		Me.grpAutoCut.TabStop = False
		Me.grpAutoCut.Text = "automatischer Schnitt"
		'
		'Label5
		'
		Me.Label5.Location = New System.Drawing.Point(136, 40)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(64, 16)
		Me.Label5.TabIndex = 7
		Me.Label5.Text = "Sequenzen"
		'
		'updAsplit
		'
		Me.updAsplit.Location = New System.Drawing.Point(96, 38)
		Me.updAsplit.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
		Me.updAsplit.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
		Me.updAsplit.Name = "updAsplit"
		Me.updAsplit.Size = New System.Drawing.Size(40, 20)
		Me.updAsplit.TabIndex = 6
		'
		'Label6
		'
		Me.Label6.Location = New System.Drawing.Point(8, 40)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(96, 16)
		Me.Label6.TabIndex = 5
		Me.Label6.Text = "Audio-Split nach "
		'
		'lblVsplit2
		'
		Me.lblVsplit2.Location = New System.Drawing.Point(136, 16)
		Me.lblVsplit2.Name = "lblVsplit2"
		Me.lblVsplit2.Size = New System.Drawing.Size(64, 16)
		Me.lblVsplit2.TabIndex = 4
		Me.lblVsplit2.Text = "Sequenzen"
		'
		'updVsplit
		'
		Me.updVsplit.Location = New System.Drawing.Point(96, 14)
		Me.updVsplit.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
		Me.updVsplit.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
		Me.updVsplit.Name = "updVsplit"
		Me.updVsplit.Size = New System.Drawing.Size(40, 20)
		Me.updVsplit.TabIndex = 3
		'
		'lblVsplit
		'
		Me.lblVsplit.Location = New System.Drawing.Point(8, 16)
		Me.lblVsplit.Name = "lblVsplit"
		Me.lblVsplit.Size = New System.Drawing.Size(96, 16)
		Me.lblVsplit.TabIndex = 2
		Me.lblVsplit.Text = "Video-Split nach "
		'
		'cbxGenerateIDD
		'
		Me.cbxGenerateIDD.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cbxGenerateIDD.Location = New System.Drawing.Point(8, 128)
		Me.cbxGenerateIDD.Name = "cbxGenerateIDD"
		Me.cbxGenerateIDD.Size = New System.Drawing.Size(192, 24)
		Me.cbxGenerateIDD.TabIndex = 66
		Me.cbxGenerateIDD.Text = "MPEG2-Schnitt IDD erstellen"
		'
		'txtFilmLength
		'
		Me.txtFilmLength.BackColor = System.Drawing.SystemColors.Info
		Me.txtFilmLength.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtFilmLength.Location = New System.Drawing.Point(168, 80)
		Me.txtFilmLength.Name = "txtFilmLength"
		Me.txtFilmLength.Size = New System.Drawing.Size(56, 20)
		Me.txtFilmLength.TabIndex = 63
		Me.txtFilmLength.Text = ""
		Me.txtFilmLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(8, 80)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(144, 16)
		Me.Label2.TabIndex = 62
		Me.Label2.Text = "Filmlänge in Minuten"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
		'
		'txtChapterLength
		'
		Me.txtChapterLength.BackColor = System.Drawing.SystemColors.Info
		Me.txtChapterLength.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtChapterLength.Location = New System.Drawing.Point(168, 104)
		Me.txtChapterLength.Name = "txtChapterLength"
		Me.txtChapterLength.Size = New System.Drawing.Size(32, 20)
		Me.txtChapterLength.TabIndex = 65
		Me.txtChapterLength.Text = ""
		Me.txtChapterLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(8, 104)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(144, 16)
		Me.Label3.TabIndex = 64
		Me.Label3.Text = "Kapitellänge in Minuten"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomLeft
		'
		'btnOpenChapterlist
		'
		Me.btnOpenChapterlist.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOpenChapterlist.GenerateDisabledImage = True
		Me.btnOpenChapterlist.Image = CType(resources.GetObject("btnOpenChapterlist.Image"), System.Drawing.Image)
		Me.btnOpenChapterlist.Location = New System.Drawing.Point(208, 104)
		Me.btnOpenChapterlist.Name = "btnOpenChapterlist"
		Me.btnOpenChapterlist.Size = New System.Drawing.Size(24, 24)
		Me.btnOpenChapterlist.TabIndex = 60
		Me.btnOpenChapterlist.Tag = "OpenChapterList"
		Me.btnOpenChapterlist.ThemedImage = Nothing
		'
		'MovieView
		'
		Me.Controls.Add(Me.cbxGenerateIDD)
		Me.Controls.Add(Me.txtFilmLength)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.txtChapterLength)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.btnOpenChapterlist)
		Me.Controls.Add(Me.grpAutoCut)
		Me.Name = "MovieView"
		Me.Size = New System.Drawing.Size(248, 232)
		Me.grpAutoCut.ResumeLayout(False)
		CType(Me.updAsplit, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.updVsplit, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
