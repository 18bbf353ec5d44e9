' Lets the user edit log settings: two checkbox-backed flags and a save location chosen by three
' radio buttons. Setting SaveLogIn checks the matching button, and checking a button writes the
' location back through SaveLogIn, so both directions stay in sync.
Namespace Settings
Public Class Panel_LOG
    Inherits UserControl

#Region " Deklarations "

    ''' <summary>
    ''' Changes only through the SaveLogIn setter; until then it holds the enum's default value.
    ''' </summary>
    Private _savelogin As LOG.SaveIn

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Properties "

    Friend Property SaveAndCloseLog() As Boolean
        Get
            Return Me.cbxSaveAndCloseLog.Checked
        End Get
        Set(ByVal Value As Boolean)
            Me.cbxSaveAndCloseLog.Checked = Value
        End Set
    End Property

    Friend Property MinimizeLog() As Boolean
        Get
            Return Me.cbxMinimizeLog.Checked
        End Get
        Set(ByVal Value As Boolean)
            Me.cbxMinimizeLog.Checked = Value
        End Set
    End Property

    Friend Property SaveLogIn() As LOG.SaveIn
        Get
            Return _savelogin
        End Get
        Set(ByVal Value As LOG.SaveIn)
            ' Checking a button re-enters this setter via CheckedChanged with the same value;
            ' unmatched values are stored without changing the buttons.
            Select Case Value
                Case LOG.SaveIn.Output
                    Me.optSaveInOutput.Checked = True
                Case LOG.SaveIn.Input
                    Me.optSaveInInput.Checked = True
                Case LOG.SaveIn.Temp
                    Me.optSaveInTemp.Checked = True
            End Select
            _savelogin = Value
        End Set
    End Property

#End Region

#Region " Ereignisbehandlungen "

    Private Sub SaveLogFile_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles optSaveInInput.CheckedChanged, optSaveInOutput.CheckedChanged, _
        optSaveInTemp.CheckedChanged
        Dim rb As RadioButton = CType(sender, RadioButton)

        ' Matches on exact caption text, so changing a button's Text breaks this mapping; the
        ' event from the button losing its check is ignored.
        Select Case rb.Text
            Case "Ziel-Verzeichnis (Output)"
                If rb.Checked = True Then SaveLogIn = LOG.SaveIn.Output
            Case "Ausgangs-Verzeichnis (Video-Datei)"
                If rb.Checked = True Then SaveLogIn = LOG.SaveIn.Input
            Case "Temp-Verzeichnis"
                If rb.Checked = True Then SaveLogIn = LOG.SaveIn.Temp
        End Select
    End Sub

#End Region

End Class
End Namespace
