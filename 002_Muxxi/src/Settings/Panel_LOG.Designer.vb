Namespace Settings
Partial Class Panel_LOG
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents cbxMinimizeLog As System.Windows.Forms.CheckBox
    Friend WithEvents cbxSaveAndCloseLog As System.Windows.Forms.CheckBox
    Friend WithEvents gbxLogFile As System.Windows.Forms.GroupBox
    Friend WithEvents optSaveInTemp As System.Windows.Forms.RadioButton
    Friend WithEvents optSaveInInput As System.Windows.Forms.RadioButton
    Friend WithEvents optSaveInOutput As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cbxMinimizeLog = New System.Windows.Forms.CheckBox
        Me.cbxSaveAndCloseLog = New System.Windows.Forms.CheckBox
        Me.gbxLogFile = New System.Windows.Forms.GroupBox
        Me.optSaveInTemp = New System.Windows.Forms.RadioButton
        Me.optSaveInInput = New System.Windows.Forms.RadioButton
        Me.optSaveInOutput = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.gbxLogFile.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbxMinimizeLog
        '
        Me.cbxMinimizeLog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxMinimizeLog.Location = New System.Drawing.Point(8, 160)
        Me.cbxMinimizeLog.Name = "cbxMinimizeLog"
        Me.cbxMinimizeLog.Size = New System.Drawing.Size(192, 24)
        Me.cbxMinimizeLog.TabIndex = 3
        Me.cbxMinimizeLog.Text = "LOG-Dialog minimiert starten"
        '
        'cbxSaveAndCloseLog
        '
        Me.cbxSaveAndCloseLog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxSaveAndCloseLog.Location = New System.Drawing.Point(8, 136)
        Me.cbxSaveAndCloseLog.Name = "cbxSaveAndCloseLog"
        Me.cbxSaveAndCloseLog.Size = New System.Drawing.Size(192, 24)
        Me.cbxSaveAndCloseLog.TabIndex = 2
        Me.cbxSaveAndCloseLog.Text = "LOG-Dialog schließen und speichern"
        '
        'gbxLogFile
        '
        Me.gbxLogFile.Controls.Add(Me.optSaveInTemp)
        Me.gbxLogFile.Controls.Add(Me.optSaveInInput)
        Me.gbxLogFile.Controls.Add(Me.optSaveInOutput)
        Me.gbxLogFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbxLogFile.Location = New System.Drawing.Point(0, 32)
        Me.gbxLogFile.Name = "gbxLogFile"
        Me.gbxLogFile.Size = New System.Drawing.Size(296, 96)
        Me.gbxLogFile.TabIndex = 4
        Me.gbxLogFile.TabStop = False
        Me.gbxLogFile.Text = "Speicherort der LOG-Dateien"
        '
        'optSaveInTemp
        '
        Me.optSaveInTemp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optSaveInTemp.Location = New System.Drawing.Point(8, 64)
        Me.optSaveInTemp.Name = "optSaveInTemp"
        Me.optSaveInTemp.Size = New System.Drawing.Size(152, 24)
        Me.optSaveInTemp.TabIndex = 2
        Me.optSaveInTemp.Text = "Temp-Verzeichnis"
        '
        'optSaveInInput
        '
        Me.optSaveInInput.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optSaveInInput.Location = New System.Drawing.Point(8, 40)
        Me.optSaveInInput.Name = "optSaveInInput"
        Me.optSaveInInput.Size = New System.Drawing.Size(192, 24)
        Me.optSaveInInput.TabIndex = 1
        Me.optSaveInInput.Text = "Ausgangs-Verzeichnis (Video-Datei)"
        '
        'optSaveInOutput
        '
        Me.optSaveInOutput.Checked = True
        Me.optSaveInOutput.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optSaveInOutput.Location = New System.Drawing.Point(8, 16)
        Me.optSaveInOutput.Name = "optSaveInOutput"
        Me.optSaveInOutput.Size = New System.Drawing.Size(152, 24)
        Me.optSaveInOutput.TabIndex = 0
        Me.optSaveInOutput.TabStop = True
        Me.optSaveInOutput.Text = "Ziel-Verzeichnis (Output)"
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
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "LOG-Einstellungen"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_LOG
        '
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cbxSaveAndCloseLog)
        Me.Controls.Add(Me.cbxMinimizeLog)
        Me.Controls.Add(Me.gbxLogFile)
        Me.Name = "Panel_LOG"
        Me.Size = New System.Drawing.Size(296, 280)
        Me.gbxLogFile.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
