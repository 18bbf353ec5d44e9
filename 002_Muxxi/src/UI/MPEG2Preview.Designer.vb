Namespace UI
Partial Class MPEG2Preview
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Picture1 As System.Windows.Forms.PictureBox
    Friend WithEvents FPSTick As System.Windows.Forms.Timer
    Public WithEvents Command_NextFrame As System.Windows.Forms.Button
    Friend WithEvents VideoPosition As System.Windows.Forms.TrackBar
    Public WithEvents Command_NextTenFrames As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Picture1 = New System.Windows.Forms.PictureBox
        Me.VideoPosition = New System.Windows.Forms.TrackBar
        Me.FPSTick = New System.Windows.Forms.Timer(Me.components)
        Me.Command_NextFrame = New System.Windows.Forms.Button
        Me.Command_NextTenFrames = New System.Windows.Forms.Button
        CType(Me.VideoPosition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.WindowText
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Picture1.Location = New System.Drawing.Point(0, 0)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(720, 576)
        Me.Picture1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture1.TabIndex = 6
        Me.Picture1.TabStop = False
        '
        'VideoPosition
        '
        Me.VideoPosition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VideoPosition.LargeChange = 0
        Me.VideoPosition.Location = New System.Drawing.Point(0, 576)
        Me.VideoPosition.Maximum = 10000
        Me.VideoPosition.Name = "VideoPosition"
        Me.VideoPosition.Size = New System.Drawing.Size(723, 45)
        Me.VideoPosition.TabIndex = 1
        Me.VideoPosition.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Command_NextFrame
        '
        Me.Command_NextFrame.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Command_NextFrame.BackColor = System.Drawing.SystemColors.Control
        Me.Command_NextFrame.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command_NextFrame.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Command_NextFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command_NextFrame.Location = New System.Drawing.Point(335, 600)
        Me.Command_NextFrame.Name = "Command_NextFrame"
        Me.Command_NextFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command_NextFrame.Size = New System.Drawing.Size(24, 25)
        Me.Command_NextFrame.TabIndex = 7
        Me.Command_NextFrame.Text = ">|"
        '
        'Command_NextTenFrames
        '
        Me.Command_NextTenFrames.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Command_NextTenFrames.BackColor = System.Drawing.SystemColors.Control
        Me.Command_NextTenFrames.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command_NextTenFrames.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Command_NextTenFrames.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command_NextTenFrames.Location = New System.Drawing.Point(361, 600)
        Me.Command_NextTenFrames.Name = "Command_NextTenFrames"
        Me.Command_NextTenFrames.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command_NextTenFrames.Size = New System.Drawing.Size(24, 25)
        Me.Command_NextTenFrames.TabIndex = 8
        Me.Command_NextTenFrames.Text = ">>|"
        '
        'MPEG2Preview
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(720, 632)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.Command_NextTenFrames)
        Me.Controls.Add(Me.Command_NextFrame)
        Me.Controls.Add(Me.VideoPosition)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "MPEG2Preview"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "MPEG2Preview"
        CType(Me.VideoPosition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
