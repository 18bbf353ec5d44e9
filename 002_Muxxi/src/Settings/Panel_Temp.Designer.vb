Namespace Settings
Partial Class Panel_Temp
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
    Friend WithEvents btnTempFolder As Muxxi.UI.ImageButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbxDeleteDVD As System.Windows.Forms.CheckBox
    Friend WithEvents cbxDeleteES As System.Windows.Forms.CheckBox
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents cbxUse As System.Windows.Forms.CheckBox
    Friend WithEvents cbxDeleteMPG As System.Windows.Forms.CheckBox

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cbxDeleteDVD = New System.Windows.Forms.CheckBox
        Me.cbxDeleteES = New System.Windows.Forms.CheckBox
        Me.txtFolder = New System.Windows.Forms.TextBox
        Me.btnTempFolder = New Muxxi.UI.ImageButton
        Me.cbxUse = New System.Windows.Forms.CheckBox
        Me.cbxDeleteMPG = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbxDeleteDVD
        '
        Me.cbxDeleteDVD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxDeleteDVD.Location = New System.Drawing.Point(8, 168)
        Me.cbxDeleteDVD.Name = "cbxDeleteDVD"
        Me.cbxDeleteDVD.Size = New System.Drawing.Size(192, 24)
        Me.cbxDeleteDVD.TabIndex = 9
        Me.cbxDeleteDVD.Text = "erstellte DVD-Struktur löschen"
        '
        'cbxDeleteES
        '
        Me.cbxDeleteES.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxDeleteES.Location = New System.Drawing.Point(8, 120)
        Me.cbxDeleteES.Name = "cbxDeleteES"
        Me.cbxDeleteES.Size = New System.Drawing.Size(192, 24)
        Me.cbxDeleteES.TabIndex = 8
        Me.cbxDeleteES.Text = "erstellte ES-Dateien löschen"
        '
        'txtFolder
        '
        Me.txtFolder.Enabled = False
        Me.txtFolder.Location = New System.Drawing.Point(8, 40)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.Size = New System.Drawing.Size(248, 20)
        Me.txtFolder.TabIndex = 6
        Me.txtFolder.Text = ""
        '
        'btnTempFolder
        '
        Me.btnTempFolder.Enabled = False
        Me.btnTempFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTempFolder.GenerateDisabledImage = True
        Me.btnTempFolder.Location = New System.Drawing.Point(264, 38)
        Me.btnTempFolder.Name = "btnTempFolder"
        Me.btnTempFolder.Size = New System.Drawing.Size(24, 24)
        Me.btnTempFolder.TabIndex = 7
        Me.btnTempFolder.ThemedImage = Nothing
        '
        'cbxUse
        '
        Me.cbxUse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxUse.Location = New System.Drawing.Point(8, 16)
        Me.cbxUse.Name = "cbxUse"
        Me.cbxUse.Size = New System.Drawing.Size(168, 24)
        Me.cbxUse.TabIndex = 5
        Me.cbxUse.Text = "Verwenden"
        '
        'cbxDeleteMPG
        '
        Me.cbxDeleteMPG.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxDeleteMPG.Location = New System.Drawing.Point(8, 144)
        Me.cbxDeleteMPG.Name = "cbxDeleteMPG"
        Me.cbxDeleteMPG.Size = New System.Drawing.Size(192, 24)
        Me.cbxDeleteMPG.TabIndex = 1
        Me.cbxDeleteMPG.Text = "erstellte MPG-Datei löschen"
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
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Temporäre Dateien"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnTempFolder)
        Me.GroupBox1.Controls.Add(Me.cbxUse)
        Me.GroupBox1.Controls.Add(Me.txtFolder)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(0, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(296, 72)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Temporäres Verzeichnis"
        '
        'Panel_Temp
        '
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cbxDeleteDVD)
        Me.Controls.Add(Me.cbxDeleteES)
        Me.Controls.Add(Me.cbxDeleteMPG)
        Me.Name = "Panel_Temp"
        Me.Size = New System.Drawing.Size(296, 280)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
