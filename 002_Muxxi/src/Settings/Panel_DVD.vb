' Provides a Windows Forms panel for DVD settings, exposing its controls as typed properties so
' other code can load and read values. The standard and original languages are kept in fields and
' mirrored into labels, and each is changed through a language dialog opened from its own button.
' The two length text boxes accept only digit keys and backspace, and their text is turned into
' Short values when read.
Imports System.Windows.Forms
Imports System.Drawing

Namespace Settings
Public Class Panel_DVD : Inherits UserControl
    Sub New()
        MyBase.New()

        InitializeComponent()

        ' Both language buttons get the same centred language icon.
        Me.btnLang.SetImage(Images.Item(Images.Icon.Language), UI.ImageButton.Alignment.Center)
        Me.btnOrgLang.SetImage(Images.Item(Images.Icon.Language), UI.ImageButton.Alignment.Center)
    End Sub

    ''' <summary>
    ''' These fields should be written only through the properties below, which also update the
    ''' matching label.
    ''' </summary>
    Private m_standardlanguage, m_originallanguage As Data.Language
    Friend Property StandardLanguage() As Data.Language
        Get
            Return Me.m_standardlanguage
        End Get
        Set(ByVal value As Data.Language)
            ' The label shows the language's Name, so it always matches the stored language.
            Me.lblStdLanguage.Text = value.Name
            Me.m_standardlanguage = value
        End Set
    End Property
    Friend Property OriginalLanguage() As Data.Language
        Get
            Return Me.m_originallanguage
        End Get
        Set(ByVal value As Data.Language)
            Me.lblOrgLanguage.Text = value.Name
            Me.m_originallanguage = value
        End Set
    End Property

    Friend Property FilmLength() As Short
        Get
            ' Empty text reads as 0, and values above 32767, which the key filter lets through
            ' because it allows any number of digits, as 32767.
            Return CShort(Math.Min(Val(Me.txtFilmLength.Text), Short.MaxValue))
        End Get
        Set(ByVal value As Short)
            ' CStr gives plain digits for non-negative values, so setting 90 shows "90", which the
            ' getter reads back as 90.
            Me.txtFilmLength.Text = CStr(value)
        End Set
    End Property

    Friend Property ChapterLength() As Short
        Get
            ' Same conversion as FilmLength.
            Return CShort(Math.Min(Val(Me.txtChapterLength.Text), Short.MaxValue))
        End Get
        Set(ByVal value As Short)
            Me.txtChapterLength.Text = CStr(value)
        End Set
    End Property

    Friend Property KeepDVDStructure() As Boolean
        Get
            Return Me.cbxKeepDVDStructure.Checked
        End Get
        Set(ByVal value As Boolean)
            Me.cbxKeepDVDStructure.Checked = value
        End Set
    End Property

    Friend Property SaveEPGinOutput() As Boolean
        Get
            Return Me.cbxSaveEPGinOutput.Checked
        End Get
        Set(ByVal value As Boolean)
            Me.cbxSaveEPGinOutput.Checked = value
        End Set
    End Property

    Friend Property UseDVDauthor_0_6_10() As Boolean
        Get
            Return Me.cbxUseDVDauthor_0_6_10.Checked
        End Get
        Set(ByVal value As Boolean)
            Me.cbxUseDVDauthor_0_6_10.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' The dialog opens on the current standard language. Only an OK result replaces it, so Cancel
    ''' keeps the old value. The dialog is disposed on both paths.
    ''' </summary>
    Private Sub btnLang_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLang.Click
        Dim dialog As New UI.LanguageDialog
        dialog.SelectedCode = Me.StandardLanguage

        If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.StandardLanguage = dialog.SelectedCode
        End If
        dialog.Dispose()
    End Sub

    ''' <summary>
    ''' Works like btnLang_Click, but for the original language and its label.
    ''' </summary>
    Private Sub btnOrgLang_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOrgLang.Click
        Dim dialog As New UI.LanguageDialog
        dialog.SelectedCode = Me.OriginalLanguage

        If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.OriginalLanguage = dialog.SelectedCode
        End If
        dialog.Dispose()
    End Sub

    Private Sub txtChapterLength_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtChapterLength.KeyPress
        ' Backspace falls into the empty branch and reaches the box. Any other non-digit, such as
        ' "a", is marked handled and dropped, while "7" passes.
        If e.KeyChar = vbBack Then
        ElseIf e.KeyChar < "0" Or e.KeyChar > "9" Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Uses the same filter as txtChapterLength_KeyPress.
    ''' </summary>
    Private Sub txtFilmLength_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFilmLength.KeyPress
        If e.KeyChar = vbBack Then
        ElseIf e.KeyChar < "0" Or e.KeyChar > "9" Then
            e.Handled = True
        End If
    End Sub
End Class
End Namespace
