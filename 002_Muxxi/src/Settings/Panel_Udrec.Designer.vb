Namespace Settings
Partial Class Panel_Udrec
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form-Designer generierter Code "

    'UserControl überschreibt Dispose, um die Komponentenliste zu bereinigen.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub 'Dispose

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbxUseMinSyncCount As System.Windows.Forms.CheckBox
    Friend WithEvents updMinSyncCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents cbxGenerateIDD As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents updAsplit As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblVsplit2 As System.Windows.Forms.Label
    Friend WithEvents updVsplit As System.Windows.Forms.NumericUpDown
    Friend WithEvents cbxRewriteGTC As System.Windows.Forms.CheckBox
    Friend WithEvents lblVsplit As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.updAsplit = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblVsplit2 = New System.Windows.Forms.Label
        Me.updVsplit = New System.Windows.Forms.NumericUpDown
        Me.lblVsplit = New System.Windows.Forms.Label
        Me.cbxUseMinSyncCount = New System.Windows.Forms.CheckBox
        Me.updMinSyncCount = New System.Windows.Forms.NumericUpDown
        Me.cbxGenerateIDD = New System.Windows.Forms.CheckBox
        Me.cbxRewriteGTC = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        CType(Me.updAsplit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updVsplit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updMinSyncCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.updAsplit)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.lblVsplit2)
        Me.GroupBox1.Controls.Add(Me.updVsplit)
        Me.GroupBox1.Controls.Add(Me.lblVsplit)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(0, 216)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(296, 64)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "automatischer Schnitt"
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
        'cbxUseMinSyncCount
        '
        Me.cbxUseMinSyncCount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxUseMinSyncCount.Location = New System.Drawing.Point(8, 80)
        Me.cbxUseMinSyncCount.Name = "cbxUseMinSyncCount"
        Me.cbxUseMinSyncCount.Size = New System.Drawing.Size(136, 24)
        Me.cbxUseMinSyncCount.TabIndex = 11
        Me.cbxUseMinSyncCount.Text = "Minimum Sync Anzahl"
        '
        'updMinSyncCount
        '
        Me.updMinSyncCount.Location = New System.Drawing.Point(248, 80)
        Me.updMinSyncCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.updMinSyncCount.Name = "updMinSyncCount"
        Me.updMinSyncCount.Size = New System.Drawing.Size(40, 20)
        Me.updMinSyncCount.TabIndex = 10
        Me.updMinSyncCount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cbxGenerateIDD
        '
        Me.cbxGenerateIDD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxGenerateIDD.Location = New System.Drawing.Point(8, 56)
        Me.cbxGenerateIDD.Name = "cbxGenerateIDD"
        Me.cbxGenerateIDD.Size = New System.Drawing.Size(192, 24)
        Me.cbxGenerateIDD.TabIndex = 8
        Me.cbxGenerateIDD.Text = "MPEG2-Schnitt IDD erstellen"
        '
        'cbxRewriteGTC
        '
        Me.cbxRewriteGTC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxRewriteGTC.Location = New System.Drawing.Point(8, 32)
        Me.cbxRewriteGTC.Name = "cbxRewriteGTC"
        Me.cbxRewriteGTC.Size = New System.Drawing.Size(192, 24)
        Me.cbxRewriteGTC.TabIndex = 0
        Me.cbxRewriteGTC.Text = "GOP Time Codes neu schreiben"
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
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "UDREC-Einstellungen"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_Udrec
        '
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cbxGenerateIDD)
        Me.Controls.Add(Me.cbxUseMinSyncCount)
        Me.Controls.Add(Me.updMinSyncCount)
        Me.Controls.Add(Me.cbxRewriteGTC)
        Me.Name = "Panel_Udrec"
        Me.Size = New System.Drawing.Size(296, 280)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.updAsplit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updVsplit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updMinSyncCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub 'InitializeComponent

#End Region

End Class
End Namespace
