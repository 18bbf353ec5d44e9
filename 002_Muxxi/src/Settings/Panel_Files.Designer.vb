Namespace Settings
Partial Class Panel_Files
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang zum Bereinigen der Komponentenliste.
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblMPLEX As System.Windows.Forms.Label
    Friend WithEvents IcnMPLEX As System.Windows.Forms.PictureBox
    Friend WithEvents lblDVDauthor As System.Windows.Forms.Label
    Friend WithEvents IcoDVDauthor As System.Windows.Forms.PictureBox
    Friend WithEvents lblUdrec As System.Windows.Forms.Label
    Friend WithEvents IcoUdrec As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents IcoCygxml2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents IcoCygwin As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents IcnCygiconv As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents IcoCygz As System.Windows.Forms.PictureBox
    Friend WithEvents Description As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblUdrec = New System.Windows.Forms.Label
        Me.IcoUdrec = New System.Windows.Forms.PictureBox
        Me.lblDVDauthor = New System.Windows.Forms.Label
        Me.IcoDVDauthor = New System.Windows.Forms.PictureBox
        Me.lblMPLEX = New System.Windows.Forms.Label
        Me.IcnMPLEX = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.IcoCygz = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.IcoCygxml2 = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.IcoCygwin = New System.Windows.Forms.PictureBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.IcnCygiconv = New System.Windows.Forms.PictureBox
        Me.Description = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(296, 23)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Notwendige Dateien"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblUdrec)
        Me.GroupBox1.Controls.Add(Me.IcoUdrec)
        Me.GroupBox1.Controls.Add(Me.lblDVDauthor)
        Me.GroupBox1.Controls.Add(Me.IcoDVDauthor)
        Me.GroupBox1.Controls.Add(Me.lblMPLEX)
        Me.GroupBox1.Controls.Add(Me.IcnMPLEX)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(0, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(296, 72)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Programme"
        '
        'lblUdrec
        '
        Me.lblUdrec.Location = New System.Drawing.Point(40, 48)
        Me.lblUdrec.Name = "lblUdrec"
        Me.lblUdrec.Size = New System.Drawing.Size(248, 16)
        Me.lblUdrec.TabIndex = 18
        Me.lblUdrec.Text = "udrec.exe"
        '
        'IcoUdrec
        '
        Me.IcoUdrec.Location = New System.Drawing.Point(16, 48)
        Me.IcoUdrec.Name = "IcoUdrec"
        Me.IcoUdrec.Size = New System.Drawing.Size(16, 16)
        Me.IcoUdrec.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.IcoUdrec.TabIndex = 17
        Me.IcoUdrec.TabStop = False
        '
        'lblDVDauthor
        '
        Me.lblDVDauthor.Location = New System.Drawing.Point(40, 32)
        Me.lblDVDauthor.Name = "lblDVDauthor"
        Me.lblDVDauthor.Size = New System.Drawing.Size(248, 16)
        Me.lblDVDauthor.TabIndex = 16
        Me.lblDVDauthor.Text = "dvdauthor.exe"
        '
        'IcoDVDauthor
        '
        Me.IcoDVDauthor.Location = New System.Drawing.Point(16, 32)
        Me.IcoDVDauthor.Name = "IcoDVDauthor"
        Me.IcoDVDauthor.Size = New System.Drawing.Size(16, 16)
        Me.IcoDVDauthor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.IcoDVDauthor.TabIndex = 15
        Me.IcoDVDauthor.TabStop = False
        '
        'lblMPLEX
        '
        Me.lblMPLEX.Location = New System.Drawing.Point(40, 16)
        Me.lblMPLEX.Name = "lblMPLEX"
        Me.lblMPLEX.Size = New System.Drawing.Size(248, 16)
        Me.lblMPLEX.TabIndex = 14
        Me.lblMPLEX.Text = "mplex.exe"
        '
        'IcnMPLEX
        '
        Me.IcnMPLEX.Location = New System.Drawing.Point(16, 16)
        Me.IcnMPLEX.Name = "IcnMPLEX"
        Me.IcnMPLEX.Size = New System.Drawing.Size(16, 16)
        Me.IcnMPLEX.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.IcnMPLEX.TabIndex = 14
        Me.IcnMPLEX.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.IcoCygz)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.IcoCygxml2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.IcoCygwin)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.IcnCygiconv)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(0, 112)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(296, 88)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Bibliothek-Dateien"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(40, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(248, 16)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "cygz.dll"
        '
        'IcoCygz
        '
        Me.IcoCygz.Location = New System.Drawing.Point(16, 64)
        Me.IcoCygz.Name = "IcoCygz"
        Me.IcoCygz.Size = New System.Drawing.Size(16, 16)
        Me.IcoCygz.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.IcoCygz.TabIndex = 19
        Me.IcoCygz.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(40, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(248, 16)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "cygxml2-2.dll"
        '
        'IcoCygxml2
        '
        Me.IcoCygxml2.Location = New System.Drawing.Point(16, 48)
        Me.IcoCygxml2.Name = "IcoCygxml2"
        Me.IcoCygxml2.Size = New System.Drawing.Size(16, 16)
        Me.IcoCygxml2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.IcoCygxml2.TabIndex = 17
        Me.IcoCygxml2.TabStop = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(40, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(248, 16)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "cygwin1.dll"
        '
        'IcoCygwin
        '
        Me.IcoCygwin.Location = New System.Drawing.Point(16, 32)
        Me.IcoCygwin.Name = "IcoCygwin"
        Me.IcoCygwin.Size = New System.Drawing.Size(16, 16)
        Me.IcoCygwin.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.IcoCygwin.TabIndex = 15
        Me.IcoCygwin.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(40, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(248, 16)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "cygiconv-2.dll"
        '
        'IcnCygiconv
        '
        Me.IcnCygiconv.Location = New System.Drawing.Point(16, 16)
        Me.IcnCygiconv.Name = "IcnCygiconv"
        Me.IcnCygiconv.Size = New System.Drawing.Size(16, 16)
        Me.IcnCygiconv.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.IcnCygiconv.TabIndex = 14
        Me.IcnCygiconv.TabStop = False
        '
        'Description
        '
        Me.Description.Location = New System.Drawing.Point(0, 264)
        Me.Description.Name = "Description"
        Me.Description.Size = New System.Drawing.Size(296, 16)
        Me.Description.TabIndex = 15
        Me.Description.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_Files
        '
        Me.Controls.Add(Me.Description)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Panel_Files"
        Me.Size = New System.Drawing.Size(296, 280)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
