' Holds the temp-folder settings in a panel, where each property reads and writes its control
' directly, so no separate values are kept. The folder button opens a folder browser that fills in
' the path. Toggling the use checkbox enables or disables both the path box and the button.
Imports Muxxi.UI

Namespace Settings
Public Class Panel_Temp

#Region "Eigenschaften"

    Friend Property Use() As Boolean
        Get
            Return Me.cbxUse.Checked
        End Get
        Set(ByVal Value As Boolean)
            Me.cbxUse.Checked = Value
        End Set
    End Property

    Friend Property Folder() As String
        Get
            Return Me.txtFolder.Text
        End Get
        Set(ByVal Value As String)
            Me.txtFolder.Text = Value
        End Set
    End Property

    Friend Property DeleteES() As Boolean
        Get
            Return Me.cbxDeleteES.Checked
        End Get
        Set(ByVal Value As Boolean)
            Me.cbxDeleteES.Checked = Value
        End Set
    End Property

    Friend Property DeleteMPG() As Boolean
        Get
            Return Me.cbxDeleteMPG.Checked
        End Get
        Set(ByVal Value As Boolean)
            Me.cbxDeleteMPG.Checked = Value
        End Set
    End Property

    Friend Property DeleteDVD() As Boolean
        Get
            Return Me.cbxDeleteDVD.Checked
        End Get
        Set(ByVal Value As Boolean)
            Me.cbxDeleteDVD.Checked = Value
        End Set
    End Property

#End Region

    Public Sub New()
        MyBase.New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' The icon can only be set after InitializeComponent, since btnTempFolder is created
        ' there.
        btnTempFolder.SetImage(Images.Item(Images.Icon.Folder), ImageButton.Alignment.Center)
    End Sub


#Region "Property Events"

    Private Sub btnTempFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTempFolder.Click
        Dim FDialog As New FolderBrowserDialog
        FDialog.Description = "Temp-Folder wählen..."
        ' If the dialog is cancelled, the folder text is left unchanged.
        If FDialog.ShowDialog() = DialogResult.OK Then
            Me.txtFolder.Text = FDialog.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' This also runs when Use is set in code, but only if the value actually changes. Setting the
    ''' current value again leaves the enabled state of the path box and button as it is.
    ''' </summary>
    Private Sub cbxUseTempFolder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxUse.CheckedChanged
        Select Case cbxUse.Checked
            Case True
                Me.txtFolder.Enabled = True
                Me.btnTempFolder.Enabled = True
            Case False
                Me.txtFolder.Enabled = False
                Me.btnTempFolder.Enabled = False
        End Select
    End Sub

#End Region

End Class
End Namespace
