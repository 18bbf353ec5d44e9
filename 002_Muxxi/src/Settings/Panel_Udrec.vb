' A settings panel whose Friend properties read and write the Udrec options straight through its
' checkboxes and numeric controls, with no backing fields, so a value is only as current as the
' control holding it. The minimum-sync-count control is kept enabled only while its checkbox is
' checked, and two paths keep this in step: the UseMinSyncCount setter and the checkbox's
' CheckedChanged handler.
Imports System.Windows.Forms

Namespace Settings
Public Class Panel_Udrec

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Hier können weitere Initialisierungen platziert werden.

    End Sub 'New

    Friend Property RewriteGTC() As Boolean
        Get
            ' Returns the live checkbox state, so callers see any change the user has made in the
            ' panel.
            Return cbxRewriteGTC.Checked
        End Get
        Set(ByVal Value As Boolean)
            cbxRewriteGTC.Checked = Value
        End Set
    End Property

    Friend Property GenerateIDD() As Boolean
        Get
            Return cbxGenerateIDD.Checked
        End Get
        Set(ByVal Value As Boolean)
            cbxGenerateIDD.Checked = Value
        End Set
    End Property

    Friend Property UseMinSyncCount() As Boolean
        Get
            Return cbxUseMinSyncCount.Checked
        End Get
        Set(ByVal Value As Boolean)
            cbxUseMinSyncCount.Checked = Value
            ' Enabled is set here as well as in the handler because assigning Checked its current
            ' value raises no CheckedChanged, which would otherwise leave the enabled state
            ' unsynced.
            Select Case cbxUseMinSyncCount.Checked
                Case False
                    updMinSyncCount.Enabled = False
                Case True
                    updMinSyncCount.Enabled = True
            End Select
        End Set
    End Property

    Friend Property MinSyncCount() As Integer
        Get
            ' The control's Value is returned as Integer, while the matching Udrec field holds a
            ' Short.
            Return updMinSyncCount.Value
        End Get
        Set(ByVal Value As Integer)
            updMinSyncCount.Value = Value
        End Set
    End Property

    Friend Property VSplit() As Integer
        Get
            Return updVsplit.Value
        End Get
        Set(ByVal Value As Integer)
            updVsplit.Value = Value
        End Set
    End Property

    Friend Property ASplit() As Integer
        Get
            Return updAsplit.Value
        End Get
        Set(ByVal Value As Integer)
            updAsplit.Value = Value
        End Set
    End Property

    Private Sub cbxUseMinSyncCount_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxUseMinSyncCount.CheckedChanged
        ' The cast is safe to rely on because this handler is wired only to cbxUseMinSyncCount, so
        ' sender is always that checkbox.
        Dim check As CheckBox = CType(sender, CheckBox)
        Select Case check.Checked
            Case False
                updMinSyncCount.Enabled = False
            Case True
                updMinSyncCount.Enabled = True
        End Select
    End Sub
End Class
End Namespace
