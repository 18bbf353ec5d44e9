Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TimeBox
	Inherits System.Windows.Forms.UserControl

	'UserControl overrides dispose to clean up the component list.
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

	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents Hours As System.Windows.Forms.TextBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Minutes As System.Windows.Forms.TextBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Seconds As System.Windows.Forms.TextBox
	Friend WithEvents SecondsParts As System.Windows.Forms.TextBox

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.Hours = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Minutes = New System.Windows.Forms.TextBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.Seconds = New System.Windows.Forms.TextBox
		Me.SecondsParts = New System.Windows.Forms.TextBox
		Me.Panel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Panel1
		'
		Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Panel1.Controls.Add(Me.SecondsParts)
		Me.Panel1.Controls.Add(Me.Label3)
		Me.Panel1.Controls.Add(Me.Seconds)
		Me.Panel1.Controls.Add(Me.Label2)
		Me.Panel1.Controls.Add(Me.Minutes)
		Me.Panel1.Controls.Add(Me.Label1)
		Me.Panel1.Controls.Add(Me.Hours)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel1.Location = New System.Drawing.Point(0, 0)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(288, 20)
		Me.Panel1.TabIndex = 0
		'
		'Hours
		'
		Me.Hours.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Hours.Dock = System.Windows.Forms.DockStyle.Left
		Me.Hours.Location = New System.Drawing.Point(0, 0)
		Me.Hours.Name = "Hours"
		Me.Hours.Size = New System.Drawing.Size(64, 13)
		Me.Hours.TabIndex = 0
		Me.Hours.Text = ""
		Me.Hours.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
		Me.Label1.Location = New System.Drawing.Point(64, 0)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(7, 16)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = ":"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
		Me.Label2.Location = New System.Drawing.Point(135, 0)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(7, 16)
		Me.Label2.TabIndex = 3
		Me.Label2.Text = ":"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Minutes
		'
		Me.Minutes.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Minutes.Dock = System.Windows.Forms.DockStyle.Left
		Me.Minutes.Location = New System.Drawing.Point(71, 0)
		Me.Minutes.Name = "Minutes"
		Me.Minutes.Size = New System.Drawing.Size(64, 13)
		Me.Minutes.TabIndex = 2
		Me.Minutes.Text = ""
		Me.Minutes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Dock = System.Windows.Forms.DockStyle.Left
		Me.Label3.Location = New System.Drawing.Point(206, 0)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(7, 16)
		Me.Label3.TabIndex = 5
		Me.Label3.Text = "."
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Seconds
		'
		Me.Seconds.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Seconds.Dock = System.Windows.Forms.DockStyle.Left
		Me.Seconds.Location = New System.Drawing.Point(142, 0)
		Me.Seconds.Name = "Seconds"
		Me.Seconds.Size = New System.Drawing.Size(64, 13)
		Me.Seconds.TabIndex = 4
		Me.Seconds.Text = ""
		Me.Seconds.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'SecondsParts
		'
		Me.SecondsParts.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.SecondsParts.Dock = System.Windows.Forms.DockStyle.Fill
		Me.SecondsParts.Location = New System.Drawing.Point(213, 0)
		Me.SecondsParts.Name = "SecondsParts"
		Me.SecondsParts.Size = New System.Drawing.Size(71, 13)
		Me.SecondsParts.TabIndex = 6
		Me.SecondsParts.Text = ""
		Me.SecondsParts.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TimeBox
		'
		Me.BackColor = System.Drawing.SystemColors.Window
		Me.Controls.Add(Me.Panel1)
		Me.Name = "TimeBox"
		Me.Size = New System.Drawing.Size(288, 20)
		Me.Panel1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
End Namespace
