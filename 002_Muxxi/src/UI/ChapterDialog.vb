' Edits a list of chapter points, each held as one ListView item's text. The list is exchanged
' with callers as a comma-separated string through ChapterList, and with text files as one point
' per line. Selecting an item copies its text into txtChapterPoint, and editing that box writes
' the text back into the selected item and re-sorts the list. EnableControls switches the editing
' controls on or off depending on whether any points exist. Save and Abort only set DialogResult
' for the caller.
Namespace UI
    Partial Public Class ChapterDialog

        Public Sub New()
            MyBase.New()

            'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
            InitializeComponent()

            btnOpenList.SetImage(Images.Item(Images.Icon.Start), ImageButton.Alignment.Center)
            btnSaveList.SetImage(Images.Item(Images.Icon.Complete), ImageButton.Alignment.Center)
            btnNewPoint.SetImage(Images.Item(Images.Icon.Write), ImageButton.Alignment.Center)
            btnDelPoint.SetImage(Images.Item(Images.Icon.Error), ImageButton.Alignment.Center)
            btnDelAllPoints.SetImage(Images.Item(Images.Icon.DeleteAll), ImageButton.Alignment.Center)

        End Sub

#Region " Eigenschaften "

        Public Property ChapterList() As String
            Get

                ' The early return is required because on an empty list the builder is empty, so
                ' removing the trailing comma would call Remove with index -1.
                If lsvChapters.Items.Count = 0 Then Return String.Empty

                Dim sb       As New System.Text.StringBuilder
                Dim nextItem As ListViewItem

                For Each nextItem In lsvChapters.Items
                    sb.AppendFormat("{0},", nextItem.Text)
                Next

                ' Each item is appended with a trailing comma, so two items "00:01:00.00" and
                ' "00:05:00.00" give "00:01:00.00,00:05:00.00" once the last comma is cut.
                sb.Remove(sb.Length - 1, 1) ' Letztes Komma löschen
                Return sb.ToString()

            End Get
            Set(ByVal value As String)

                ' Items are appended to the existing list without clearing it. Empty segments,
                ' such as those from "a,,b" or a trailing comma, are skipped. A Nothing value
                ' fails at Split.
                Dim sa As String() = value.Split(New Char() {","c})
                Dim sx As String

                For Each sx In sa
                    If sx <> String.Empty Then lsvChapters.Items.Add(sx)
                Next

                ' If no item was added, EnableControls is left as it was.
                If lsvChapters.Items.Count <> 0 Then
                    lsvChapters.Items(0).Selected = True
                    EnableControls = True
                End If

            End Set
        End Property

#End Region

#Region " Methoden "

        Private Sub Buttons_Click _
        (ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles btnOpenList.Click, btnSaveList.Click, _
                btnNewPoint.Click, btnDelPoint.Click, btnDelAllPoints.Click

            ' The action is chosen by each button's Tag string, so the Tags set in the designer
            ' must match these cases exactly; any other Tag does nothing.
            Dim clickedButton As Windows.Forms.Button = sender

            Select Case clickedButton.Tag.ToString()
                Case "OpenList"

                    Dim ds As New OpenFileDialog
                    With ds
                        .Filter = "Textdatei (*.txt)|*.txt|Alle Dateien (*.*)|*.*"
                        .FilterIndex = 0
                        .Title = "Kapitelliste öffnen"
                        .RestoreDirectory = True
                        .AddExtension = True
                        .CheckFileExists = True
                        .FileName = "Kapitelliste.txt"
                        If .ShowDialog() = DialogResult.OK Then

                            Dim sr As System.IO.StreamReader
                            Dim sx As String

                            ' The file replaces the current points instead of adding to them, and
                            ' blank lines are skipped.
                            lsvChapters.Items.Clear()
                            sr = New System.IO.StreamReader(.FileName, False)
                            Do While (sr.Peek > -1)
                                sx = sr.ReadLine
                                If sx <> String.Empty Then lsvChapters.Items.Add(sx)
                            Loop
                            sr.Close()

                            ' The first point is selected so that the text box shows it; an empty
                            ' file disables editing.
                            If lsvChapters.Items.Count <> 0 Then
                                lsvChapters.Items(0).Selected = True
                                EnableControls = True
                            Else
                                EnableControls = False
                            End If

                        End If
                    End With

                Case "SaveList"

                    Dim ds As New SaveFileDialog
                    With ds
                        .Filter = "Textdatei (*.txt)|*.txt|Alle Dateien (*.*)|*.*"
                        .FilterIndex = 0
                        .Title = "Kapitelliste speichern"
                        .RestoreDirectory = True
                        .AddExtension = True
                        .CheckFileExists = False
                        .FileName = "Kapitelliste.txt"

                        If .ShowDialog() = DialogResult.OK Then

                            ' Passing False overwrites any existing file. One point per line is
                            ' the same format that OpenList reads back.
                            Dim sw As New System.IO.StreamWriter(.FileName, False)
                            Dim ni As ListViewItem

                            For Each ni In lsvChapters.Items
                                sw.WriteLine(ni.Text)
                            Next ni
                            sw.Close()

                        End If
                    End With

                Case "NewPoint"

                    Dim lvi As ListViewItem

                    EnableControls = True
                    ' A new point starts as "00:00:00.00" and is selected, so the following edit
                    ' in the focused text box goes into it.
                    lvi = lsvChapters.Items.Add("00:00:00.00")
                    lvi.Selected = True
                    txtChapterPoint.Focus()

                Case "DelPoint"

                    Dim si As Int16

                    ' This requires a selected item. si is the index just before the removed one,
                    ' so deleting index 3 selects index 2, while deleting index 0 gives -1, which
                    ' is clamped to 0 and selects the new first item.
                    si = lsvChapters.SelectedIndices(0) - 1
                    lsvChapters.Items.Remove(lsvChapters.SelectedItems(0))
                    If lsvChapters.Items.Count = 0 Then
                        EnableControls = False
                    Else
                        If si < 0 Then si = 0
                        lsvChapters.Items(si).Selected = True
                    End If

                Case "DelAllPoints"

                    lsvChapters.Items.Clear()
                    EnableControls = False

            End Select

        End Sub

        Private Sub lsvChapters_SelectedIndexChanged _
        (ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lsvChapters.SelectedIndexChanged

            ' This keeps the text box in step with the selection so that edits target the right
            ' item.
            If lsvChapters.SelectedItems.Count <> 0 Then
                txtChapterPoint.Text = lsvChapters.SelectedItems(0).Text
            End If

        End Sub

        Private Sub lsvChapters_MouseUp _
        (ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles lsvChapters.MouseUp

            If lsvChapters.Items.Count = 0 Then Return
            ' A click that leaves nothing selected falls back to the first item, so the text box
            ' always has an item to edit.
            If lsvChapters.SelectedItems.Count = 0 _
                Then lsvChapters.Items(0).Selected = True

            txtChapterPoint.Focus()

        End Sub

        Private Sub txtChapterPoint_Changed _
        (ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtChapterPoint.Changed

            If lsvChapters.SelectedItems.Count = 0 Then Return
            ' The edit is written straight into the selected item. Sort then applies the list
            ' view's configured order, so the edited point may move.
            lsvChapters.SelectedItems(0).Text = txtChapterPoint.Text
            lsvChapters.Sort()

        End Sub

        Private Sub btnSave_Click _
        (ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles btnSave.Click
            ' Setting DialogResult closes a modally shown form; the caller then reads ChapterList.
            Me.DialogResult = DialogResult.OK
        End Sub

        Private Sub btnAbort_Click _
        (ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles btnAbort.Click
            Me.DialogResult = DialogResult.Cancel
        End Sub

        Private Sub lsvChapters_Click _
        (ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lsvChapters.Click

            If lsvChapters.SelectedItems.Count = 0 Then Return
            ' This repeats the SelectedIndexChanged copy for clicks that do not change the
            ' selection.
            txtChapterPoint.Text = lsvChapters.SelectedItems(0).Text

        End Sub

        ''' <summary>
        ''' Only the text box and the two delete buttons are toggled; open, save and new stay usable
        ''' so that an empty list can be filled again.
        ''' </summary>
        Private WriteOnly Property EnableControls() As Boolean
            Set(ByVal value As Boolean)
                Select Case value
                    Case False
                        txtChapterPoint.Enabled = False
                        btnDelPoint.Enabled = False
                        btnDelAllPoints.Enabled = False
                    Case True
                        txtChapterPoint.Enabled = True
                        btnDelPoint.Enabled = True
                        btnDelAllPoints.Enabled = True
                End Select
            End Set
        End Property

#End Region

    End Class
End Namespace
