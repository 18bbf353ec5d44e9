<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    Friend WithEvents ProjectStructure1 As Muxxi.ProjectStructure
    Friend WithEvents Details As System.Windows.Forms.Panel
    Friend WithEvents MenuView As Muxxi.MenuView
    Friend WithEvents MovieView As Muxxi.MovieView
    Friend WithEvents VideoView As Muxxi.VideoView
    Friend WithEvents AudioView As Muxxi.AudioView
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ProjectStructure1 = New Muxxi.ProjectStructure
        Me.Details = New System.Windows.Forms.Panel
        Me.MenuView = New Muxxi.MenuView
        Me.MovieView = New Muxxi.MovieView
        Me.VideoView = New Muxxi.VideoView
        Me.AudioView = New Muxxi.AudioView
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ProjectStructure1
        '
        Me.ProjectStructure1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ProjectStructure1.Location = New System.Drawing.Point(10, 10)
        Me.ProjectStructure1.Name = "ProjectStructure1"
        Me.ProjectStructure1.ProjectForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ProjectStructure1.SelectedForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ProjectStructure1.SelectedProject = Nothing
        Me.ProjectStructure1.Size = New System.Drawing.Size(504, 305)
        Me.ProjectStructure1.TabIndex = 2
        '
        'Details
        '
        Me.Details.Location = New System.Drawing.Point(520, 16)
        Me.Details.Name = "Details"
        Me.Details.Size = New System.Drawing.Size(264, 296)
        Me.Details.TabIndex = 3
        '
        'MenuView
        '
        Me.MenuView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MenuView.Location = New System.Drawing.Point(0, 0)
        Me.MenuView.Name = "MenuView"
        Me.MenuView.Size = New System.Drawing.Size(296, 248)
        Me.MenuView.TabIndex = 0
        '
        'MovieView
        '
        Me.MovieView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MovieView.Location = New System.Drawing.Point(0, 0)
        Me.MovieView.Name = "MovieView"
        Me.MovieView.Size = New System.Drawing.Size(248, 232)
        Me.MovieView.TabIndex = 0
        '
        'VideoView
        '
        Me.VideoView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VideoView.Location = New System.Drawing.Point(0, 0)
        Me.VideoView.Name = "VideoView"
        Me.VideoView.Size = New System.Drawing.Size(296, 248)
        Me.VideoView.TabIndex = 0
        '
        'AudioView
        '
        Me.AudioView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AudioView.Location = New System.Drawing.Point(0, 0)
        Me.AudioView.Name = "AudioView"
        Me.AudioView.Size = New System.Drawing.Size(296, 248)
        Me.AudioView.TabIndex = 0
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(520, 320)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(48, 20)
        Me.NumericUpDown1.TabIndex = 4
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(792, 466)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.Details)
        Me.Controls.Add(Me.ProjectStructure1)
        Me.Name = "Form1"
        Me.Text = "Form1"
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
