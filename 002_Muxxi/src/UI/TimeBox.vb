' Edits a time of day as four two-digit text boxes that read and write one "HH:MM:SS.FF" string.
' Setting Text splits the string across the boxes, and reading it joins them back. Key handlers
' let only digits and backspace reach a box, and they move focus to the next or previous box on a
' separator or an edge arrow key. Validating pads each box to two digits and holds focus on
' out-of-range input. Every box edit re-raises Changed.
Namespace UI
Public Class TimeBox
    Public Event Changed(ByVal sender As Object, ByVal e As EventArgs)

    Public Property Text() As String
        Get
            Return GetText()
        End Get
        Set(ByVal value As String)
            ' The value needs three colon-separated parts and a dot in the third, or the indexing
            ' below throws. For example, "1:2:3.4" becomes 01, 02, 03 and 04, so the fraction "4"
            ' reads back as 04, not 40.
            Dim timeParts() As String = value.Split(":"c)
            Dim secondsPieces() As String = timeParts(2).Split("."c)

            Hours.Text = Format(Val(timeParts(0)), "00")
            Minutes.Text = Format(Val(timeParts(1)), "00")
            Seconds.Text = Format(Val(secondsPieces(0)), "00")
            SecondsParts.Text = Format(Val(secondsPieces(1)), "00")
        End Set
    End Property

    Private Function GetText() As String
        Return String.Format("{0:00}:{1:00}:{2:00}.{3:00}", _
                             Val(Hours.Text), _
                             Val(Minutes.Text), _
                             Val(Seconds.Text), _
                             Val(SecondsParts.Text))
    End Function

    Private Sub TextBoxes_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Minutes.KeyPress, Seconds.KeyPress, SecondsParts.KeyPress, Hours.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Back
            ' Separators are never typed. Outside the last box they act like Tab to advance a box.
            ' Backspace and digits fall through to normal editing.
            Case "."c, ","c, ":"c
                e.Handled = True
                If sender Is SecondsParts Then Exit Sub
                SendKeys.Send("{TAB}")
            Case "0"c To "9"c
            Case Else
                e.Handled = True
        End Select
    End Sub

    Private Sub TimeBox_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Me.ClientSize.Width <> SecondsParts.Right Then
            ' Three separator labels are assumed to be as wide as Label1, and the rest is shared
            ' by four boxes. For example, a width of 130 with a label width of 10 gives (130-30)/4
            ' = 25.
            Dim textBoxWidth As Integer = CInt((Me.ClientSize.Width - Label1.Width * 3) / 4)

            If textBoxWidth > 0 Then
                Hours.Width = textBoxWidth
                Minutes.Width = textBoxWidth
                Seconds.Width = textBoxWidth
                SecondsParts.Width = textBoxWidth
            End If
        End If
    End Sub

    Private Sub TextBoxes_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles SecondsParts.KeyDown, Seconds.KeyDown, Minutes.KeyDown, Hours.KeyDown       ' Hop between fields
        Dim textbox As TextBox = CType(sender, TextBox)
        Select Case e.KeyCode
            Case Keys.Right
                If textbox Is SecondsParts Then Exit Sub ' Nothing to hop to.
                ' Hops only when the selection ends at the end of the text, so the arrow still
                ' moves the caret inside the box.
                If textbox.SelectionStart + textbox.SelectionLength = textbox.TextLength Then
                    e.Handled = True ' Prevent keypress to textbox
                    SendKeys.Send("{TAB}")
                End If
            Case Keys.Left
                If textbox Is Hours Then Exit Sub ' Nothing to hop to.
                If textbox.SelectionStart + textbox.SelectionLength = 0 Then
                    e.Handled = True ' Prevent keypress to textbox
                    SendKeys.Send("+{TAB}")
                End If
        End Select
    End Sub

    Private Sub TextBoxes_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles SecondsParts.Enter, Seconds.Enter, Minutes.Enter, Hours.Enter
        CType(sender, TextBox).SelectAll()
    End Sub

    Private Sub TextBoxes_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SecondsParts.Validating, Seconds.Validating, Minutes.Validating, Hours.Validating
        With CType(sender, TextBox)
            ' A blank box is accepted as "00".
            If Trim(.Text) = "" Then
                .Text = "00"
                Exit Sub
            End If
            ' Cancelling keeps focus in the box until the entry is numeric and in range: hours
            ' 0-23, minutes and seconds 0-59, fraction 0-99.
            If Not IsNumeric(.Text) OrElse Val(.Text) < 0 Then
                e.Cancel = True
                Exit Sub
            End If
            If sender Is Hours AndAlso Val(.Text) > 23 Then e.Cancel = True : Exit Sub
            If sender Is Minutes AndAlso Val(.Text) > 59 Then e.Cancel = True : Exit Sub
            If sender Is Seconds AndAlso Val(.Text) > 59 Then e.Cancel = True : Exit Sub
            If sender Is SecondsParts AndAlso Val(.Text) > 99 Then e.Cancel = True : Exit Sub
            ' Normalises accepted input, so "7" becomes "07".
            .Text = Format(Val(.Text), "00")
        End With
    End Sub

    Private Sub TextBoxes_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SecondsParts.TextChanged, Seconds.TextChanged, Minutes.TextChanged, Hours.TextChanged
        ' Reports the TimeBox as sender, so setting Text can raise this once for each box whose
        ' text changes.
        RaiseEvent Changed(Me, e)
    End Sub
End Class
End Namespace
