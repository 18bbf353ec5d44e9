Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DVDAlignDialog
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents gbxTitle As System.Windows.Forms.GroupBox
    Friend WithEvents gbxMovie As System.Windows.Forms.GroupBox
    Friend WithEvents cbxShowDVDTitle As System.Windows.Forms.CheckBox
    Friend WithEvents cbxCenterTitle As System.Windows.Forms.CheckBox
    Friend WithEvents numUpDownXPos As System.Windows.Forms.NumericUpDown
    Friend WithEvents numUpDownYPos As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents numUpDownMovieDistance As System.Windows.Forms.NumericUpDown
    Private components As System.ComponentModel.IContainer
    Friend WithEvents tbButtonSize As System.Windows.Forms.TrackBar
    Friend WithEvents gbxButtonSize As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents numUpDownXPosMovie As System.Windows.Forms.NumericUpDown
  Friend WithEvents cbxVAlignMovie As System.Windows.Forms.CheckBox
  Friend WithEvents cbxHAlignMovie As System.Windows.Forms.CheckBox
  Friend WithEvents LabelYPos As System.Windows.Forms.Label
  Friend WithEvents LabelXPos As System.Windows.Forms.Label
  Friend WithEvents LabelXPosMovie As System.Windows.Forms.Label
  Friend WithEvents LabelYPosMovieWithoutTitle As System.Windows.Forms.Label
  Friend WithEvents cbxShowButtons As System.Windows.Forms.CheckBox
  Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
  Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
  Friend WithEvents numUpDownYPosMovie As System.Windows.Forms.NumericUpDown
  Friend WithEvents LabelXPosR As System.Windows.Forms.Label
  Friend WithEvents numUpDownXPosR As System.Windows.Forms.NumericUpDown
  Friend WithEvents LabelXPosMovieR As System.Windows.Forms.Label
  Friend WithEvents numUpDownXPosMovieR As System.Windows.Forms.NumericUpDown
  Friend WithEvents btnAlignLeft As System.Windows.Forms.Button
  Friend WithEvents btnAlignCenter As System.Windows.Forms.Button
  Friend WithEvents btnAlignRight As System.Windows.Forms.Button
  Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DVDAlignDialog))
    Me.gbxTitle = New System.Windows.Forms.GroupBox
    Me.LabelXPosR = New System.Windows.Forms.Label
    Me.numUpDownXPosR = New System.Windows.Forms.NumericUpDown
    Me.cbxCenterTitle = New System.Windows.Forms.CheckBox
    Me.cbxShowDVDTitle = New System.Windows.Forms.CheckBox
    Me.LabelYPos = New System.Windows.Forms.Label
    Me.numUpDownYPos = New System.Windows.Forms.NumericUpDown
    Me.LabelXPos = New System.Windows.Forms.Label
    Me.numUpDownXPos = New System.Windows.Forms.NumericUpDown
    Me.gbxMovie = New System.Windows.Forms.GroupBox
    Me.LabelXPosMovieR = New System.Windows.Forms.Label
    Me.numUpDownXPosMovieR = New System.Windows.Forms.NumericUpDown
    Me.LabelXPosMovie = New System.Windows.Forms.Label
    Me.numUpDownXPosMovie = New System.Windows.Forms.NumericUpDown
    Me.LabelYPosMovieWithoutTitle = New System.Windows.Forms.Label
    Me.numUpDownYPosMovie = New System.Windows.Forms.NumericUpDown
    Me.Label3 = New System.Windows.Forms.Label
    Me.numUpDownMovieDistance = New System.Windows.Forms.NumericUpDown
    Me.cbxVAlignMovie = New System.Windows.Forms.CheckBox
    Me.cbxHAlignMovie = New System.Windows.Forms.CheckBox
    Me.tbButtonSize = New System.Windows.Forms.TrackBar
    Me.gbxButtonSize = New System.Windows.Forms.GroupBox
    Me.btnOK = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.cbxShowButtons = New System.Windows.Forms.CheckBox
    Me.DataGrid1 = New System.Windows.Forms.DataGrid
    Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
    Me.btnAlignLeft = New System.Windows.Forms.Button
    Me.btnAlignCenter = New System.Windows.Forms.Button
    Me.btnAlignRight = New System.Windows.Forms.Button
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.gbxTitle.SuspendLayout()
    CType(Me.numUpDownXPosR, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numUpDownYPos, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numUpDownXPos, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.gbxMovie.SuspendLayout()
    CType(Me.numUpDownXPosMovieR, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numUpDownXPosMovie, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numUpDownYPosMovie, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numUpDownMovieDistance, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.tbButtonSize, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.gbxButtonSize.SuspendLayout()
    CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'gbxTitle
    '
    Me.gbxTitle.Controls.Add(Me.LabelXPosR)
    Me.gbxTitle.Controls.Add(Me.numUpDownXPosR)
    Me.gbxTitle.Controls.Add(Me.cbxCenterTitle)
    Me.gbxTitle.Controls.Add(Me.cbxShowDVDTitle)
    Me.gbxTitle.Controls.Add(Me.LabelYPos)
    Me.gbxTitle.Controls.Add(Me.numUpDownYPos)
    Me.gbxTitle.Controls.Add(Me.LabelXPos)
    Me.gbxTitle.Controls.Add(Me.numUpDownXPos)
    Me.gbxTitle.Location = New System.Drawing.Point(16, 32)
    Me.gbxTitle.Name = "gbxTitle"
    Me.gbxTitle.Size = New System.Drawing.Size(240, 224)
    Me.gbxTitle.TabIndex = 0
    Me.gbxTitle.TabStop = False
    Me.gbxTitle.Text = "Titelausrichtung"
    '
    'LabelXPosR
    '
    Me.LabelXPosR.Location = New System.Drawing.Point(72, 123)
    Me.LabelXPosR.Name = "LabelXPosR"
    Me.LabelXPosR.Size = New System.Drawing.Size(128, 16)
    Me.LabelXPosR.TabIndex = 7
    Me.LabelXPosR.Text = "X-Position rechts"
    '
    'numUpDownXPosR
    '
    Me.numUpDownXPosR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.numUpDownXPosR.Location = New System.Drawing.Point(16, 120)
    Me.numUpDownXPosR.Maximum = New Decimal(New Integer() {720, 0, 0, 0})
    Me.numUpDownXPosR.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.numUpDownXPosR.Name = "numUpDownXPosR"
    Me.numUpDownXPosR.Size = New System.Drawing.Size(48, 20)
    Me.numUpDownXPosR.TabIndex = 6
    Me.numUpDownXPosR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.numUpDownXPosR.Value = New Decimal(New Integer() {720, 0, 0, 0})
    '
    'cbxCenterTitle
    '
    Me.cbxCenterTitle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cbxCenterTitle.Location = New System.Drawing.Point(16, 48)
    Me.cbxCenterTitle.Name = "cbxCenterTitle"
    Me.cbxCenterTitle.Size = New System.Drawing.Size(216, 32)
    Me.cbxCenterTitle.TabIndex = 1
    Me.cbxCenterTitle.Text = "Ausrichtung (3 Stati = links, mitte, rechts)"
    Me.cbxCenterTitle.ThreeState = True
    '
    'cbxShowDVDTitle
    '
    Me.cbxShowDVDTitle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cbxShowDVDTitle.Location = New System.Drawing.Point(16, 24)
    Me.cbxShowDVDTitle.Name = "cbxShowDVDTitle"
    Me.cbxShowDVDTitle.Size = New System.Drawing.Size(208, 24)
    Me.cbxShowDVDTitle.TabIndex = 0
    Me.cbxShowDVDTitle.Text = "DVD-Titel anzeigen"
    '
    'LabelYPos
    '
    Me.LabelYPos.Location = New System.Drawing.Point(72, 152)
    Me.LabelYPos.Name = "LabelYPos"
    Me.LabelYPos.Size = New System.Drawing.Size(120, 14)
    Me.LabelYPos.TabIndex = 5
    Me.LabelYPos.Text = "Y-Position (von oben)"
    '
    'numUpDownYPos
    '
    Me.numUpDownYPos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.numUpDownYPos.Location = New System.Drawing.Point(16, 152)
    Me.numUpDownYPos.Maximum = New Decimal(New Integer() {576, 0, 0, 0})
    Me.numUpDownYPos.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.numUpDownYPos.Name = "numUpDownYPos"
    Me.numUpDownYPos.Size = New System.Drawing.Size(48, 20)
    Me.numUpDownYPos.TabIndex = 4
    Me.numUpDownYPos.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.numUpDownYPos.Value = New Decimal(New Integer() {50, 0, 0, 0})
    '
    'LabelXPos
    '
    Me.LabelXPos.Location = New System.Drawing.Point(72, 90)
    Me.LabelXPos.Name = "LabelXPos"
    Me.LabelXPos.Size = New System.Drawing.Size(120, 16)
    Me.LabelXPos.TabIndex = 3
    Me.LabelXPos.Text = "X-Position llinks"
    '
    'numUpDownXPos
    '
    Me.numUpDownXPos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.numUpDownXPos.Location = New System.Drawing.Point(16, 88)
    Me.numUpDownXPos.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
    Me.numUpDownXPos.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.numUpDownXPos.Name = "numUpDownXPos"
    Me.numUpDownXPos.Size = New System.Drawing.Size(48, 20)
    Me.numUpDownXPos.TabIndex = 2
    Me.numUpDownXPos.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.numUpDownXPos.Value = New Decimal(New Integer() {100, 0, 0, 0})
    '
    'gbxMovie
    '
    Me.gbxMovie.Controls.Add(Me.LabelXPosMovieR)
    Me.gbxMovie.Controls.Add(Me.numUpDownXPosMovieR)
    Me.gbxMovie.Controls.Add(Me.LabelXPosMovie)
    Me.gbxMovie.Controls.Add(Me.numUpDownXPosMovie)
    Me.gbxMovie.Controls.Add(Me.LabelYPosMovieWithoutTitle)
    Me.gbxMovie.Controls.Add(Me.numUpDownYPosMovie)
    Me.gbxMovie.Controls.Add(Me.Label3)
    Me.gbxMovie.Controls.Add(Me.numUpDownMovieDistance)
    Me.gbxMovie.Controls.Add(Me.cbxVAlignMovie)
    Me.gbxMovie.Controls.Add(Me.cbxHAlignMovie)
    Me.gbxMovie.Location = New System.Drawing.Point(272, 32)
    Me.gbxMovie.Name = "gbxMovie"
    Me.gbxMovie.Size = New System.Drawing.Size(240, 224)
    Me.gbxMovie.TabIndex = 1
    Me.gbxMovie.TabStop = False
    Me.gbxMovie.Text = "Filmausrichtung"
    '
    'LabelXPosMovieR
    '
    Me.LabelXPosMovieR.Location = New System.Drawing.Point(72, 152)
    Me.LabelXPosMovieR.Name = "LabelXPosMovieR"
    Me.LabelXPosMovieR.Size = New System.Drawing.Size(144, 16)
    Me.LabelXPosMovieR.TabIndex = 13
    Me.LabelXPosMovieR.Text = "X-Position rechts"
    '
    'numUpDownXPosMovieR
    '
    Me.numUpDownXPosMovieR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.numUpDownXPosMovieR.Location = New System.Drawing.Point(16, 152)
    Me.numUpDownXPosMovieR.Maximum = New Decimal(New Integer() {720, 0, 0, 0})
    Me.numUpDownXPosMovieR.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.numUpDownXPosMovieR.Name = "numUpDownXPosMovieR"
    Me.numUpDownXPosMovieR.Size = New System.Drawing.Size(48, 20)
    Me.numUpDownXPosMovieR.TabIndex = 12
    Me.numUpDownXPosMovieR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.numUpDownXPosMovieR.Value = New Decimal(New Integer() {100, 0, 0, 0})
    '
    'LabelXPosMovie
    '
    Me.LabelXPosMovie.Location = New System.Drawing.Point(72, 123)
    Me.LabelXPosMovie.Name = "LabelXPosMovie"
    Me.LabelXPosMovie.Size = New System.Drawing.Size(144, 16)
    Me.LabelXPosMovie.TabIndex = 11
    Me.LabelXPosMovie.Text = "X-Position links"
    '
    'numUpDownXPosMovie
    '
    Me.numUpDownXPosMovie.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.numUpDownXPosMovie.Location = New System.Drawing.Point(16, 120)
    Me.numUpDownXPosMovie.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
    Me.numUpDownXPosMovie.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.numUpDownXPosMovie.Name = "numUpDownXPosMovie"
    Me.numUpDownXPosMovie.Size = New System.Drawing.Size(48, 20)
    Me.numUpDownXPosMovie.TabIndex = 10
    Me.numUpDownXPosMovie.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.numUpDownXPosMovie.Value = New Decimal(New Integer() {100, 0, 0, 0})
    '
    'LabelYPosMovieWithoutTitle
    '
    Me.LabelYPosMovieWithoutTitle.Location = New System.Drawing.Point(72, 184)
    Me.LabelYPosMovieWithoutTitle.Name = "LabelYPosMovieWithoutTitle"
    Me.LabelYPosMovieWithoutTitle.Size = New System.Drawing.Size(160, 14)
    Me.LabelYPosMovieWithoutTitle.TabIndex = 7
    Me.LabelYPosMovieWithoutTitle.Text = "Y-Position (von oben)"
    '
    'numUpDownYPosMovie
    '
    Me.numUpDownYPosMovie.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.numUpDownYPosMovie.Location = New System.Drawing.Point(16, 184)
    Me.numUpDownYPosMovie.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
    Me.numUpDownYPosMovie.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.numUpDownYPosMovie.Name = "numUpDownYPosMovie"
    Me.numUpDownYPosMovie.Size = New System.Drawing.Size(48, 20)
    Me.numUpDownYPosMovie.TabIndex = 6
    Me.numUpDownYPosMovie.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.numUpDownYPosMovie.Value = New Decimal(New Integer() {100, 0, 0, 0})
    '
    'Label3
    '
    Me.Label3.Location = New System.Drawing.Point(72, 90)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(160, 14)
    Me.Label3.TabIndex = 5
    Me.Label3.Text = "Abstand zwischen den Filmen"
    '
    'numUpDownMovieDistance
    '
    Me.numUpDownMovieDistance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.numUpDownMovieDistance.Location = New System.Drawing.Point(16, 88)
    Me.numUpDownMovieDistance.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
    Me.numUpDownMovieDistance.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.numUpDownMovieDistance.Name = "numUpDownMovieDistance"
    Me.numUpDownMovieDistance.Size = New System.Drawing.Size(48, 20)
    Me.numUpDownMovieDistance.TabIndex = 4
    Me.numUpDownMovieDistance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.numUpDownMovieDistance.Value = New Decimal(New Integer() {20, 0, 0, 0})
    '
    'cbxVAlignMovie
    '
    Me.cbxVAlignMovie.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cbxVAlignMovie.Location = New System.Drawing.Point(16, 53)
    Me.cbxVAlignMovie.Name = "cbxVAlignMovie"
    Me.cbxVAlignMovie.Size = New System.Drawing.Size(208, 16)
    Me.cbxVAlignMovie.TabIndex = 2
    Me.cbxVAlignMovie.Text = "Filmtitel vertikal zentrieren"
    '
    'cbxHAlignMovie
    '
    Me.cbxHAlignMovie.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cbxHAlignMovie.Location = New System.Drawing.Point(16, 21)
    Me.cbxHAlignMovie.Name = "cbxHAlignMovie"
    Me.cbxHAlignMovie.Size = New System.Drawing.Size(208, 32)
    Me.cbxHAlignMovie.TabIndex = 1
    Me.cbxHAlignMovie.Text = "Ausrichtung (3 Stati = links, mitte, rechts)"
    Me.cbxHAlignMovie.ThreeState = True
    '
    'tbButtonSize
    '
    Me.tbButtonSize.LargeChange = 1
    Me.tbButtonSize.Location = New System.Drawing.Point(16, 32)
    Me.tbButtonSize.Minimum = 1
    Me.tbButtonSize.Name = "tbButtonSize"
    Me.tbButtonSize.Size = New System.Drawing.Size(208, 42)
    Me.tbButtonSize.TabIndex = 2
    Me.tbButtonSize.TickStyle = System.Windows.Forms.TickStyle.TopLeft
    Me.tbButtonSize.Value = 5
    '
    'gbxButtonSize
    '
    Me.gbxButtonSize.Controls.Add(Me.tbButtonSize)
    Me.gbxButtonSize.Location = New System.Drawing.Point(16, 272)
    Me.gbxButtonSize.Name = "gbxButtonSize"
    Me.gbxButtonSize.Size = New System.Drawing.Size(240, 96)
    Me.gbxButtonSize.TabIndex = 3
    Me.gbxButtonSize.TabStop = False
    Me.gbxButtonSize.Text = "Strichstärke des Buttons (1 - 10 px)"
    '
    'btnOK
    '
    Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnOK.Location = New System.Drawing.Point(344, 416)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.TabIndex = 4
    Me.btnOK.Text = "OK"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnCancel.Location = New System.Drawing.Point(432, 416)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.TabIndex = 5
    Me.btnCancel.Text = "Abbrechen"
    '
    'cbxShowButtons
    '
    Me.cbxShowButtons.Checked = True
    Me.cbxShowButtons.CheckState = System.Windows.Forms.CheckState.Checked
    Me.cbxShowButtons.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cbxShowButtons.Location = New System.Drawing.Point(16, 376)
    Me.cbxShowButtons.Name = "cbxShowButtons"
    Me.cbxShowButtons.Size = New System.Drawing.Size(304, 24)
    Me.cbxShowButtons.TabIndex = 6
    Me.cbxShowButtons.Text = "Buttons in der Vorschau anzeigen?"
    '
    'DataGrid1
    '
    Me.DataGrid1.AllowSorting = False
    Me.DataGrid1.CaptionVisible = False
    Me.DataGrid1.DataMember = ""
    Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
    Me.DataGrid1.Location = New System.Drawing.Point(272, 275)
    Me.DataGrid1.Name = "DataGrid1"
    Me.DataGrid1.RowHeadersVisible = False
    Me.DataGrid1.Size = New System.Drawing.Size(240, 91)
    Me.DataGrid1.TabIndex = 8
    Me.DataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
    '
    'DataGridTableStyle1
    '
    Me.DataGridTableStyle1.DataGrid = Me.DataGrid1
    Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
    Me.DataGridTableStyle1.MappingName = "Titles"
    '
    'btnAlignLeft
    '
    Me.btnAlignLeft.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnAlignLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnAlignLeft.Location = New System.Drawing.Point(16, 416)
    Me.btnAlignLeft.Name = "btnAlignLeft"
    Me.btnAlignLeft.Size = New System.Drawing.Size(24, 23)
    Me.btnAlignLeft.TabIndex = 9
    Me.btnAlignLeft.Text = "L"
    Me.ToolTip1.SetToolTip(Me.btnAlignLeft, "Auf Standardpositionen zurücksetzen (linksbündig)")
    '
    'btnAlignCenter
    '
    Me.btnAlignCenter.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnAlignCenter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnAlignCenter.Location = New System.Drawing.Point(48, 416)
    Me.btnAlignCenter.Name = "btnAlignCenter"
    Me.btnAlignCenter.Size = New System.Drawing.Size(24, 23)
    Me.btnAlignCenter.TabIndex = 10
    Me.btnAlignCenter.Text = "C"
    Me.ToolTip1.SetToolTip(Me.btnAlignCenter, "Auf Standardpositionen zurücksetzen (zentriert)")
    '
    'btnAlignRight
    '
    Me.btnAlignRight.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnAlignRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnAlignRight.Location = New System.Drawing.Point(80, 416)
    Me.btnAlignRight.Name = "btnAlignRight"
    Me.btnAlignRight.Size = New System.Drawing.Size(24, 23)
    Me.btnAlignRight.TabIndex = 11
    Me.btnAlignRight.Text = "R"
    Me.ToolTip1.SetToolTip(Me.btnAlignRight, "Auf Standardpositionen zurücksetzen (rechtsbündig)")
    '
    'DVDAlignDialog
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(528, 453)
    Me.Controls.Add(Me.btnAlignRight)
    Me.Controls.Add(Me.btnAlignCenter)
    Me.Controls.Add(Me.btnAlignLeft)
    Me.Controls.Add(Me.DataGrid1)
    Me.Controls.Add(Me.cbxShowButtons)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOK)
    Me.Controls.Add(Me.gbxButtonSize)
    Me.Controls.Add(Me.gbxMovie)
    Me.Controls.Add(Me.gbxTitle)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Name = "DVDAlignDialog"
    Me.Text = "Ausrichtung des DVD-Menüs"
    Me.gbxTitle.ResumeLayout(False)
    CType(Me.numUpDownXPosR, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numUpDownYPos, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numUpDownXPos, System.ComponentModel.ISupportInitialize).EndInit()
    Me.gbxMovie.ResumeLayout(False)
    CType(Me.numUpDownXPosMovieR, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numUpDownXPosMovie, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numUpDownYPosMovie, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numUpDownMovieDistance, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.tbButtonSize, System.ComponentModel.ISupportInitialize).EndInit()
    Me.gbxButtonSize.ResumeLayout(False)
    CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub

End Class
End Namespace
