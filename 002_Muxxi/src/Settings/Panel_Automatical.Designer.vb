Namespace Settings
Partial Public Class Panel_Automatical
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form-Designer generated code "

    'UserControl1 overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents grpAudio As System.Windows.Forms.GroupBox
    Friend WithEvents cbxAC3Standard As System.Windows.Forms.CheckBox
    Friend WithEvents cbxMP2Original As System.Windows.Forms.CheckBox
    Friend WithEvents cbxMP2Standard As System.Windows.Forms.CheckBox
    Friend WithEvents cbxReplaceMP2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.grpAudio = New System.Windows.Forms.GroupBox()
        Me.cbxAC3Standard = New System.Windows.Forms.CheckBox()
        Me.cbxMP2Original = New System.Windows.Forms.CheckBox()
        Me.cbxMP2Standard = New System.Windows.Forms.CheckBox()
        Me.cbxReplaceMP2 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpAudio.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpAudio
        '
        grpAudio.Controls.Add(Me.cbxAC3Standard)
        grpAudio.Controls.Add(Me.cbxMP2Original)
        grpAudio.Controls.Add(Me.cbxMP2Standard)
        grpAudio.Controls.Add(Me.cbxReplaceMP2)
        grpAudio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpAudio.Location = New System.Drawing.Point(0, 32)
        Me.grpAudio.Name = "grpAudio"
        Me.grpAudio.Size = New System.Drawing.Size(296, 120)
        Me.grpAudio.TabIndex = 0
        Me.grpAudio.TabStop = False
        Me.grpAudio.Text = "zu verarbeitende Audio-Dateien"
        '
        'cbxAC3Standard
        '
        Me.cbxAC3Standard.BackColor = System.Drawing.SystemColors.Control
        Me.cbxAC3Standard.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxAC3Standard.Location = New System.Drawing.Point(8, 64)
        Me.cbxAC3Standard.Name = "cbxAC3Standard"
        Me.cbxAC3Standard.Size = New System.Drawing.Size(168, 24)
        Me.cbxAC3Standard.TabIndex = 2
        Me.cbxAC3Standard.Text = "AC3 Standard Sprache"
        '
        'cbxMP2Original
        '
        Me.cbxMP2Original.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxMP2Original.Location = New System.Drawing.Point(8, 40)
        Me.cbxMP2Original.Name = "cbxMP2Original"
        Me.cbxMP2Original.Size = New System.Drawing.Size(168, 24)
        Me.cbxMP2Original.TabIndex = 1
        Me.cbxMP2Original.Text = "MP2 Original Sprache"
        '
        'cbxMP2Standard
        '
        Me.cbxMP2Standard.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxMP2Standard.Location = New System.Drawing.Point(8, 16)
        Me.cbxMP2Standard.Name = "cbxMP2Standard"
        Me.cbxMP2Standard.Size = New System.Drawing.Size(168, 24)
        Me.cbxMP2Standard.TabIndex = 0
        Me.cbxMP2Standard.Text = "MP2 Standard Sprache"
        '
        'cbxReplaceMP2
        '
        Me.cbxReplaceMP2.Enabled = False
        Me.cbxReplaceMP2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxReplaceMP2.Location = New System.Drawing.Point(24, 88)
        Me.cbxReplaceMP2.Name = "cbxReplaceMP2"
        Me.cbxReplaceMP2.Size = New System.Drawing.Size(152, 24)
        Me.cbxReplaceMP2.TabIndex = 3
        Me.cbxReplaceMP2.Text = "ersetzt MP2 Standard"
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
        Me.Label1.Text = "automatische Verarbeitung"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_Automatical
        '
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(grpAudio)
        Me.Name = "Panel_Automatical"
        Me.Size = New System.Drawing.Size(296, 280)
        grpAudio.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
