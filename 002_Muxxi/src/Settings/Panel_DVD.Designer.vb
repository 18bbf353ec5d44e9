Namespace Settings
Partial Class Panel_DVD
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtFilmLength As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbxKeepDVDStructure As System.Windows.Forms.CheckBox
    Friend WithEvents txtChapterLength As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents gpxLanguage As System.Windows.Forms.GroupBox
    Friend WithEvents btnOrgLang As Muxxi.UI.ImageButton
    Friend WithEvents lblOrgLanguage As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnLang As Muxxi.UI.ImageButton
    Friend WithEvents lblStdLanguage As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbxUseDVDauthor_0_6_10 As System.Windows.Forms.CheckBox
    Friend WithEvents cbxSaveEPGinOutput As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtFilmLength = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbxKeepDVDStructure = New System.Windows.Forms.CheckBox()
        Me.txtChapterLength = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.gpxLanguage = New System.Windows.Forms.GroupBox()
        Me.btnOrgLang = New Muxxi.UI.ImageButton()
        Me.lblOrgLanguage = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnLang = New Muxxi.UI.ImageButton()
        Me.lblStdLanguage = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbxSaveEPGinOutput = New System.Windows.Forms.CheckBox()
        Me.cbxUseDVDauthor_0_6_10 = New System.Windows.Forms.CheckBox()
        Me.gpxLanguage.SuspendLayout()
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
        Me.Label5.Text = "DVD-Einstellungen"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFilmLength
        '
        Me.txtFilmLength.BackColor = System.Drawing.SystemColors.Info
        Me.txtFilmLength.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFilmLength.Location = New System.Drawing.Point(232, 144)
        Me.txtFilmLength.Name = "txtFilmLength"
        Me.txtFilmLength.Size = New System.Drawing.Size(56, 20)
        Me.txtFilmLength.TabIndex = 18
        Me.txtFilmLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 144)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 16)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Filmlänge in Minuten"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cbxKeepDVDStructure
        '
        Me.cbxKeepDVDStructure.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxKeepDVDStructure.Location = New System.Drawing.Point(8, 192)
        Me.cbxKeepDVDStructure.Name = "cbxKeepDVDStructure"
        Me.cbxKeepDVDStructure.Size = New System.Drawing.Size(192, 24)
        Me.cbxKeepDVDStructure.TabIndex = 21
        Me.cbxKeepDVDStructure.Text = "Vorhandene DVD Stuktur behalten"
        '
        'txtChapterLength
        '
        Me.txtChapterLength.BackColor = System.Drawing.SystemColors.Info
        Me.txtChapterLength.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtChapterLength.Location = New System.Drawing.Point(232, 168)
        Me.txtChapterLength.Name = "txtChapterLength"
        Me.txtChapterLength.Size = New System.Drawing.Size(56, 20)
        Me.txtChapterLength.TabIndex = 20
        Me.txtChapterLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 168)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 16)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Kapitellänge in Minuten"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'gpxLanguage
        '
        Me.gpxLanguage.Controls.Add(Me.btnOrgLang)
        Me.gpxLanguage.Controls.Add(Me.lblOrgLanguage)
        Me.gpxLanguage.Controls.Add(Me.Label4)
        Me.gpxLanguage.Controls.Add(Me.btnLang)
        Me.gpxLanguage.Controls.Add(Me.lblStdLanguage)
        Me.gpxLanguage.Controls.Add(Me.Label1)
        Me.gpxLanguage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gpxLanguage.Location = New System.Drawing.Point(0, 32)
        Me.gpxLanguage.Name = "gpxLanguage"
        Me.gpxLanguage.Size = New System.Drawing.Size(296, 104)
        Me.gpxLanguage.TabIndex = 22
        Me.gpxLanguage.TabStop = False
        Me.gpxLanguage.Text = "Standard Sprachen"
        '
        'btnOrgLang
        '
        Me.btnOrgLang.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOrgLang.Location = New System.Drawing.Point(264, 70)
        Me.btnOrgLang.Name = "btnOrgLang"
        Me.btnOrgLang.Size = New System.Drawing.Size(24, 24)
        Me.btnOrgLang.TabIndex = 22
        Me.btnOrgLang.ThemedImage = Nothing
        '
        'lblOrgLanguage
        '
        Me.lblOrgLanguage.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblOrgLanguage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOrgLanguage.Location = New System.Drawing.Point(16, 72)
        Me.lblOrgLanguage.Name = "lblOrgLanguage"
        Me.lblOrgLanguage.Size = New System.Drawing.Size(240, 20)
        Me.lblOrgLanguage.TabIndex = 21
        Me.lblOrgLanguage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 16)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Original"
        '
        'btnLang
        '
        Me.btnLang.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLang.Location = New System.Drawing.Point(264, 30)
        Me.btnLang.Name = "btnLang"
        Me.btnLang.Size = New System.Drawing.Size(24, 24)
        Me.btnLang.TabIndex = 19
        Me.btnLang.ThemedImage = Nothing
        '
        'lblStdLanguage
        '
        Me.lblStdLanguage.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblStdLanguage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStdLanguage.Location = New System.Drawing.Point(16, 32)
        Me.lblStdLanguage.Name = "lblStdLanguage"
        Me.lblStdLanguage.Size = New System.Drawing.Size(240, 20)
        Me.lblStdLanguage.TabIndex = 18
        Me.lblStdLanguage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Standard"
        '
        'cbxSaveEPGinOutput
        '
        Me.cbxSaveEPGinOutput.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxSaveEPGinOutput.Location = New System.Drawing.Point(8, 216)
        Me.cbxSaveEPGinOutput.Name = "cbxSaveEPGinOutput"
        Me.cbxSaveEPGinOutput.Size = New System.Drawing.Size(240, 24)
        Me.cbxSaveEPGinOutput.TabIndex = 23
        Me.cbxSaveEPGinOutput.Text = "EPG.txt im Output-Verzeichnis speichern"
        '
        'cbxUseDVDauthor_0_6_10
        '
        Me.cbxUseDVDauthor_0_6_10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxUseDVDauthor_0_6_10.Location = New System.Drawing.Point(8, 248)
        Me.cbxUseDVDauthor_0_6_10.Name = "cbxUseDVDauthor_0_6_10"
        Me.cbxUseDVDauthor_0_6_10.Size = New System.Drawing.Size(280, 24)
        Me.cbxUseDVDauthor_0_6_10.TabIndex = 24
        Me.cbxUseDVDauthor_0_6_10.Text = "Verwende DVDauthor 0.6.10 oder höher"
        Me.cbxUseDVDauthor_0_6_10.Visible = False
        '
        'Panel_DVD
        '
        Me.Controls.Add(Me.cbxUseDVDauthor_0_6_10)
        Me.Controls.Add(Me.cbxSaveEPGinOutput)
        Me.Controls.Add(Me.gpxLanguage)
        Me.Controls.Add(Me.txtFilmLength)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbxKeepDVDStructure)
        Me.Controls.Add(Me.txtChapterLength)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label5)
        Me.Name = "Panel_DVD"
        Me.Size = New System.Drawing.Size(296, 280)
        Me.gpxLanguage.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
