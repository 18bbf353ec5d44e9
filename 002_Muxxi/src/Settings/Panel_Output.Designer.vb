Namespace Settings
Partial Public Class Panel_Output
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

    'Wird vom Windows Form Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cbxAutoSubfolder As System.Windows.Forms.CheckBox
    Friend WithEvents btnFolder As Muxxi.UI.ImageButton
    Friend WithEvents optSubFolder As System.Windows.Forms.RadioButton
    Friend WithEvents optFolder As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grpOutputType As System.Windows.Forms.GroupBox
    Friend WithEvents optES As System.Windows.Forms.RadioButton
    Friend WithEvents optMPG As System.Windows.Forms.RadioButton
    Friend WithEvents optVOB As System.Windows.Forms.RadioButton
    Friend WithEvents optDVD As System.Windows.Forms.RadioButton
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    'HINWEIS: Die folgende Prozedur ist für den Windows Form Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cbxAutoSubfolder = New System.Windows.Forms.CheckBox
        Me.btnFolder = New Muxxi.UI.ImageButton
        Me.txtFolder = New System.Windows.Forms.TextBox
        Me.optSubFolder = New System.Windows.Forms.RadioButton
        Me.optFolder = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grpOutputType = New System.Windows.Forms.GroupBox
        Me.optES = New System.Windows.Forms.RadioButton
        Me.optMPG = New System.Windows.Forms.RadioButton
        Me.optVOB = New System.Windows.Forms.RadioButton
        Me.optDVD = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.grpOutputType.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbxAutoSubfolder
        '
        Me.cbxAutoSubfolder.Enabled = False
        Me.cbxAutoSubfolder.Location = New System.Drawing.Point(24, 40)
        Me.cbxAutoSubfolder.Name = "cbxAutoSubfolder"
        Me.cbxAutoSubfolder.Size = New System.Drawing.Size(160, 24)
        Me.cbxAutoSubfolder.TabIndex = 1
        Me.cbxAutoSubfolder.Text = "autom. Unterverzeichnis"
        '
        'btnFolder
        '
        Me.btnFolder.Enabled = False
        Me.btnFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFolder.GenerateDisabledImage = True
        Me.btnFolder.Location = New System.Drawing.Point(264, 110)
        Me.btnFolder.Name = "btnFolder"
        Me.btnFolder.Size = New System.Drawing.Size(24, 24)
        Me.btnFolder.TabIndex = 4
        Me.btnFolder.ThemedImage = Nothing
        '
        'txtFolder
        '
        Me.txtFolder.Location = New System.Drawing.Point(8, 112)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.Size = New System.Drawing.Size(248, 20)
        Me.txtFolder.TabIndex = 3
        Me.txtFolder.Text = ""
        '
        'optSubFolder
        '
        Me.optSubFolder.Checked = True
        Me.optSubFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optSubFolder.Location = New System.Drawing.Point(8, 72)
        Me.optSubFolder.Name = "optSubFolder"
        Me.optSubFolder.Size = New System.Drawing.Size(136, 24)
        Me.optSubFolder.TabIndex = 2
        Me.optSubFolder.TabStop = True
        Me.optSubFolder.Text = "Unterverzeichnis"
        '
        'optFolder
        '
        Me.optFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optFolder.Location = New System.Drawing.Point(8, 16)
        Me.optFolder.Name = "optFolder"
        Me.optFolder.Size = New System.Drawing.Size(176, 24)
        Me.optFolder.TabIndex = 0
        Me.optFolder.Text = "Verzeichnis"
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
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Output-Einstellungen"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cbxAutoSubfolder)
        Me.GroupBox1.Controls.Add(Me.optSubFolder)
        Me.GroupBox1.Controls.Add(Me.btnFolder)
        Me.GroupBox1.Controls.Add(Me.txtFolder)
        Me.GroupBox1.Controls.Add(Me.optFolder)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(0, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(296, 144)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Verzeichnis"
        '
        'grpOutputType
        '
        Me.grpOutputType.Controls.Add(Me.optES)
        Me.grpOutputType.Controls.Add(Me.optMPG)
        Me.grpOutputType.Controls.Add(Me.optVOB)
        Me.grpOutputType.Controls.Add(Me.optDVD)
        Me.grpOutputType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpOutputType.Location = New System.Drawing.Point(0, 232)
        Me.grpOutputType.Name = "grpOutputType"
        Me.grpOutputType.Size = New System.Drawing.Size(296, 48)
        Me.grpOutputType.TabIndex = 22
        Me.grpOutputType.TabStop = False
        Me.grpOutputType.Text = "Standard Ausgabetyp"
        '
        'optES
        '
        Me.optES.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optES.Location = New System.Drawing.Point(16, 16)
        Me.optES.Name = "optES"
        Me.optES.Size = New System.Drawing.Size(48, 24)
        Me.optES.TabIndex = 0
        Me.optES.Text = "ES"
        '
        'optMPG
        '
        Me.optMPG.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optMPG.Location = New System.Drawing.Point(88, 16)
        Me.optMPG.Name = "optMPG"
        Me.optMPG.Size = New System.Drawing.Size(48, 24)
        Me.optMPG.TabIndex = 1
        Me.optMPG.Text = "MPG"
        '
        'optVOB
        '
        Me.optVOB.Checked = True
        Me.optVOB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optVOB.Location = New System.Drawing.Point(232, 16)
        Me.optVOB.Name = "optVOB"
        Me.optVOB.Size = New System.Drawing.Size(48, 24)
        Me.optVOB.TabIndex = 2
        Me.optVOB.TabStop = True
        Me.optVOB.Text = "VOB"
        '
        'optDVD
        '
        Me.optDVD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optDVD.Location = New System.Drawing.Point(160, 16)
        Me.optDVD.Name = "optDVD"
        Me.optDVD.Size = New System.Drawing.Size(48, 24)
        Me.optDVD.TabIndex = 3
        Me.optDVD.Text = "DVD"
        '
        'Panel_Output
        '
        Me.Controls.Add(Me.grpOutputType)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label5)
        Me.Name = "Panel_Output"
        Me.Size = New System.Drawing.Size(296, 280)
        Me.GroupBox1.ResumeLayout(False)
        Me.grpOutputType.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
