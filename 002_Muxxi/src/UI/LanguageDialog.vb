' Lets the user pick a language from LanguageList.Items in a list box. A language set through
' SelectedCode before the form loads is preselected on Load. Double-click and Save close with OK,
' and the abort button closes with Abort.
Imports Muxxi.Data

Namespace UI
Public Class LanguageDialog

    ''' <summary>
    ''' The getter reads the list box's current selection, not the stored field. So a value that was
    ''' set only reads back after Load has applied it.
    ''' </summary>
    Public Property SelectedCode() As Muxxi.Data.Language
        Get
            Return lbxLanguage.SelectedItem
        End Get
        Set(ByVal value As Muxxi.Data.Language)
            m_selectedcode = value
        End Set
    End Property
    Private m_selectedcode As Muxxi.Data.Language

    Private Sub LanguageDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With lbxLanguage
            .DataSource = LanguageList.Items
            .DisplayMember = "Name"
            .ValueMember = "Code"
            ' This runs after DataSource is set, because the selection must be one of the bound
            ' items.
            .SelectedItem = m_selectedcode
        End With
    End Sub

    Private Sub lbxLanguage_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxLanguage.DoubleClick
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub btnAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbort.Click
        Me.DialogResult = Windows.Forms.DialogResult.Abort
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
End Namespace
