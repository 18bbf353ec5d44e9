' A modal text editor that returns OK or Cancel and exposes the edited text through EditText.
Namespace UI
Public Class EditTextDialog
    Public Property EditText() As String
        Get
            Return txtEditText.Text
        End Get
        Set(ByVal Value As String)
            txtEditText.Text = Value
            ' This puts the caret after the last character with nothing selected. Value must not
            ' be Nothing, because its Length is read.
            txtEditText.Select(Value.Length, 0)
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbort.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
End Namespace
