<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutDialog
    Inherits System.Windows.Forms.Form

    ' >> Controls Declaration

    Friend WithEvents labelProduct As System.Windows.Forms.Label
    Friend WithEvents labelVersion As System.Windows.Forms.Label
    Friend WithEvents labelCopyright As System.Windows.Forms.Label
    Friend WithEvents OKButton As System.Windows.Forms.Button

    Friend WithEvents textBoxLicense As System.Windows.Forms.TextBox
    Friend WithEvents labelHomepage As System.Windows.Forms.LinkLabel
    Friend WithEvents LicenseButton As System.Windows.Forms.Button

    ' Required by the VB Form Designer
    Private components As System.ComponentModel.IContainer

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' NOTE: The following procedure is required by the VB Form Designer
    ' DO NOT modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutDialog))
        Me.labelProduct = New System.Windows.Forms.Label()
        Me.labelVersion = New System.Windows.Forms.Label()
        Me.labelCopyright = New System.Windows.Forms.Label()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.textBoxLicense = New System.Windows.Forms.TextBox()
        Me.labelHomepage = New System.Windows.Forms.LinkLabel()
        Me.LicenseButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'labelProduct
        '
        Me.labelProduct.AutoSize = True
        Me.labelProduct.Location = New System.Drawing.Point(15, 15)
        Me.labelProduct.Name = "labelProduct"
        Me.labelProduct.Size = New System.Drawing.Size(27, 13)
        Me.labelProduct.TabIndex = 0
        Me.labelProduct.Text = "Title"
        '
        'labelVersion
        '
        Me.labelVersion.AutoSize = True
        Me.labelVersion.Location = New System.Drawing.Point(15, 41)
        Me.labelVersion.Name = "labelVersion"
        Me.labelVersion.Size = New System.Drawing.Size(42, 13)
        Me.labelVersion.TabIndex = 1
        Me.labelVersion.Text = "Version"
        '
        'labelCopyright
        '
        Me.labelCopyright.AutoSize = True
        Me.labelCopyright.Location = New System.Drawing.Point(15, 67)
        Me.labelCopyright.Name = "labelCopyright"
        Me.labelCopyright.Size = New System.Drawing.Size(51, 13)
        Me.labelCopyright.TabIndex = 4
        Me.labelCopyright.Text = "Copyright"
        '
        'OKButton
        '
        Me.OKButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.OKButton.Location = New System.Drawing.Point(318, 327)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 6
        Me.OKButton.Text = "&OK"
        '
        'textBoxLicense
        '
        Me.textBoxLicense.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.textBoxLicense.BackColor = System.Drawing.SystemColors.Control
        Me.textBoxLicense.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textBoxLicense.HideSelection = False
        Me.textBoxLicense.Location = New System.Drawing.Point(15, 121)
        Me.textBoxLicense.Multiline = True
        Me.textBoxLicense.Name = "textBoxLicense"
        Me.textBoxLicense.ReadOnly = True
        Me.textBoxLicense.Size = New System.Drawing.Size(378, 191)
        Me.textBoxLicense.TabIndex = 7
        Me.textBoxLicense.Text = resources.GetString("textBoxLicense.Text")
        '
        'labelHomepage
        '
        Me.labelHomepage.AutoSize = True
        Me.labelHomepage.Location = New System.Drawing.Point(15, 93)
        Me.labelHomepage.Name = "labelHomepage"
        Me.labelHomepage.Size = New System.Drawing.Size(141, 13)
        Me.labelHomepage.TabIndex = 12
        Me.labelHomepage.TabStop = True
        Me.labelHomepage.Text = "http://homepage.example"
        '
        'LicenseButton
        '
        Me.LicenseButton.Location = New System.Drawing.Point(12, 327)
        Me.LicenseButton.Name = "LicenseButton"
        Me.LicenseButton.Size = New System.Drawing.Size(173, 23)
        Me.LicenseButton.TabIndex = 14
        Me.LicenseButton.Text = "GNU General Public License"
        Me.LicenseButton.UseVisualStyleBackColor = True
        '
        'AboutDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ClientSize = New System.Drawing.Size(405, 362)
        Me.ControlBox = False
        Me.Controls.Add(Me.LicenseButton)
        Me.Controls.Add(Me.labelHomepage)
        Me.Controls.Add(Me.textBoxLicense)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.labelCopyright)
        Me.Controls.Add(Me.labelVersion)
        Me.Controls.Add(Me.labelProduct)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "AboutDialog"
        Me.TransparencyKey = System.Drawing.Color.White
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
