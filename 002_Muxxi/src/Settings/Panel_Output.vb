' Settings panel whose properties read and write the output options (folder, auto-subfolder flag,
' project type) directly from its controls. Setting Folder checks either the absolute-folder or
' the subfolder option button. That button's CheckedChanged event then runs Folder_CheckedChanged,
' which enables or disables the browse button and the auto-subfolder checkbox.
Namespace Settings
Partial Public Class Panel_Output

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.btnFolder.SetImage(Images.Item(Images.Icon.Folder), Muxxi.UI.ImageButton.Alignment.Center)

    End Sub

    Friend Property Folder() As String
        Get
            Return Me.txtFolder.Text
        End Get
        Set(ByVal Value As String)
            ' Characters 2–3 of the value are ":\" only for drive-rooted paths: "C:\Out" selects
            ' folder mode, while "Out" or "\\srv\x" select subfolder mode.
            Select Case (Mid(Value, 2, 2) = ":\")
                Case True : Me.optFolder.Checked = True
                Case False : Me.optSubFolder.Checked = True
            End Select
            Me.txtFolder.Text = Value
        End Set
    End Property

    Friend Property AutoSubfolder() As Boolean
        Get
            Return Me.cbxAutoSubfolder.Checked
        End Get
        Set(ByVal Value As Boolean)
            Me.cbxAutoSubfolder.Checked = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the type of whichever option button is checked. The setter checks the
    ''' matching button, and values outside these four cases leave the selection unchanged.
    ''' </summary>
    Friend Property Type() As Data.ProjectType
        Get
            If Me.optES.Checked = True Then
                Return Muxxi.Data.ProjectType.ES
            ElseIf Me.optMPG.Checked = True Then
                Return Muxxi.Data.ProjectType.MPG
            ElseIf Me.optDVD.Checked = True Then
                Return Muxxi.Data.ProjectType.DVD
            ElseIf Me.optVOB.Checked = True Then
                Return Muxxi.Data.ProjectType.VOB
            End If
        End Get
        Set(ByVal Value As Data.ProjectType)
            Select Case Value
                Case Data.ProjectType.ES : Me.optES.Checked = True
                Case Data.ProjectType.MPG : Me.optMPG.Checked = True
                Case Data.ProjectType.DVD : Me.optDVD.Checked = True
                Case Data.ProjectType.VOB : Me.optVOB.Checked = True
            End Select
        End Set
    End Property

    Private Sub btnFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFolder.Click
        Dim FB As New FolderBrowserDialog
        FB.Description = "Output-Folder wählen..."
        If FB.ShowDialog() = DialogResult.OK Then
            ' The path is written straight into the text box without re-checking it, so the option
            ' buttons stay as they are.
            Me.txtFolder.Text = FB.SelectedPath
        End If
    End Sub

    Private Sub Folder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFolder.CheckedChanged, optSubFolder.CheckedChanged
        Dim RB As RadioButton = DirectCast(sender, RadioButton)
        ' Branches on the button caption, so renaming a caption silently disables this logic. Both
        ' buttons raise the event on a switch, and only the newly checked one acts.
        Select Case RB.Text
            Case "Verzeichnis"
                If RB.Checked Then
                    Me.btnFolder.Enabled = True
                    Me.cbxAutoSubfolder.Enabled = True
                End If
            Case "Unterverzeichnis"
                If RB.Checked Then
                    Me.btnFolder.Enabled = False
                    Me.cbxAutoSubfolder.Enabled = False
                End If
        End Select
    End Sub
End Class
End Namespace
