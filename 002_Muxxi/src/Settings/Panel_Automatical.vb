' Checkboxes choose which recorded audio streams to process and whether MP2 is replaced.
' ProcessAudio converts the three audio boxes to and from combined Automatical.Recorded flags. The
' AC3 box's change handler enables the replace box only while AC3 is checked.
Namespace Settings
Partial Public Class Panel_Automatical

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#Region " Audio "

    Friend Property ProcessAudio() As Automatical.Recorded
        Get
            ' Starts from the enum's zero value, so with no box checked the property returns that
            ' value.
            Dim tReturn As Automatical.Recorded = Nothing

            If cbxMP2Standard.Checked Then tReturn += Automatical.Recorded.Standard
            If cbxMP2Original.Checked Then tReturn += Automatical.Recorded.Original
            If cbxAC3Standard.Checked Then tReturn += Automatical.Recorded.AC3

            Return tReturn
        End Get
        Set(ByVal pValue As Automatical.Recorded)
            ' Each Select lists every flag combination that contains its box's flag; for example,
            ' Original Or AC3 checks cbxMP2Original and cbxAC3Standard. The setter only checks
            ' boxes and never unchecks them, so a box that is already checked stays checked.
            Select Case pValue
                Case Automatical.Recorded.Standard, _
                     Automatical.Recorded.Standard Or Automatical.Recorded.Original, _
                     Automatical.Recorded.Standard Or Automatical.Recorded.AC3, _
                     Automatical.Recorded.Standard Or Automatical.Recorded.Original Or Automatical.Recorded.AC3 : cbxMP2Standard.Checked = True
            End Select
            Select Case pValue
                Case Automatical.Recorded.Original, _
                     Automatical.Recorded.Standard Or Automatical.Recorded.Original, _
                     Automatical.Recorded.Original Or Automatical.Recorded.AC3, _
                     Automatical.Recorded.Standard Or Automatical.Recorded.Original Or Automatical.Recorded.AC3 : cbxMP2Original.Checked = True
            End Select
            Select Case pValue
                Case Automatical.Recorded.AC3, _
                     Automatical.Recorded.Standard Or Automatical.Recorded.AC3, _
                     Automatical.Recorded.Original Or Automatical.Recorded.AC3, _
                     Automatical.Recorded.Standard Or Automatical.Recorded.Original Or Automatical.Recorded.AC3 : cbxAC3Standard.Checked = True
            End Select
        End Set
    End Property

    Friend Property ReplaceMP2() As Boolean
        Get
            Return cbxReplaceMP2.Checked
        End Get
        Set(ByVal pValue As Boolean)
            cbxReplaceMP2.Checked = pValue
        End Set
    End Property

    ''' <summary>
    ''' Runs only when the AC3 box changes, so setting ReplaceMP2 directly leaves it checked even
    ''' while AC3 is off.
    ''' </summary>
    Private Sub cbxAC3Standard_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxAC3Standard.CheckedChanged
        If CType(sender, System.Windows.Forms.CheckBox).Checked Then
            cbxReplaceMP2.Enabled = True
        Else
            cbxReplaceMP2.Enabled = False
            cbxReplaceMP2.Checked = False
        End If
    End Sub

#End Region

End Class
End Namespace
