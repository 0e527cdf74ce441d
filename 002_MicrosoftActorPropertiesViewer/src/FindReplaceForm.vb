Option Strict On

''' <summary>
''' A lightweight Find &amp; Replace dialog similar to Notepad. It operates on a
''' standard WinForms <see cref="TextBoxBase"/> (for example the property-value
''' <see cref="RichTextBox"/> used in the Actor viewer).
''' </summary>
Public Class FindReplaceForm

    ''' <summary>
    ''' Until SetTarget is called, every action returns without doing anything.
    ''' </summary>
    Private _target As TextBoxBase

    ''' <summary>
    ''' Create a new Find &amp; Replace dialog. The dialog should be targeted at a
    ''' specific <see cref="TextBoxBase"/> via <see cref="SetTarget"/> before
    ''' calling <c>ShowDialog</c>.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        ' Populate the search direction combo box.
        cboDirection.SelectedIndex = 0

        ' Wire up the buttons and text boxes.
        AddHandler txtFind.TextChanged, AddressOf OnFindTextChanged
        AddHandler btnFindNext.Click, AddressOf OnFindNext
        AddHandler btnReplace.Click, AddressOf OnReplace
        AddHandler btnReplaceAll.Click, AddressOf OnReplaceAll
        AddHandler btnClose.Click, Sub() Me.Close()

        ' Allow F3 to be used like NotePad.
        Me.KeyPreview = True
        AddHandler Me.KeyDown, AddressOf OnDialogKeyDown

        Me.AcceptButton = btnFindNext
        Me.CancelButton = btnClose
    End Sub

    ''' <summary>
    ''' Set the <see cref="TextBoxBase"/> that will be searched / updated when the
    ''' user clicks Find / Replace / Replace All.
    ''' </summary>
    Public Sub SetTarget(ByVal target As TextBoxBase)
        _target = target
    End Sub

    Private Sub OnFindTextChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The buttons start disabled and stay disabled while the search text is empty.
        Dim enabled As Boolean = (txtFind.TextLength > 0)
        btnFindNext.Enabled = enabled
        btnReplace.Enabled = enabled
        btnReplaceAll.Enabled = enabled
    End Sub

    Private Sub OnDialogKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.F3 Then
            e.Handled = True
            ' SuppressKeyPress keeps F3 from also reaching the focused control. KeyPreview lets
            ' the form see the key first.
            e.SuppressKeyPress = True
            FindNext()
        End If
    End Sub

    Private Sub OnFindNext(ByVal sender As Object, ByVal e As EventArgs)
        FindNext()
    End Sub

    Private Sub OnReplace(ByVal sender As Object, ByVal e As EventArgs)
        If _target Is Nothing OrElse txtFind.TextLength = 0 Then Return

        ' If the current selection matches the search text, replace it.
        Dim selected As String = _target.SelectedText
        ' This uses the same case rule as FindNext, so only a selection the dialog itself could
        ' have matched is replaced.
        If selected.Length > 0 AndAlso StringsEqual(selected, txtFind.Text, chkMatchCase.Checked) Then
            ' Assigning SelectedText leaves the caret after the inserted text, so the FindNext
            ' below continues from there.
            _target.SelectedText = txtReplace.Text
        End If

        ' Then find the next occurrence (like Notepad).
        FindNext()
    End Sub

    Private Sub OnReplaceAll(ByVal sender As Object, ByVal e As EventArgs)
        If _target Is Nothing OrElse txtFind.TextLength = 0 Then Return

        Dim search As String = txtFind.Text
        Dim replace As String = txtReplace.Text
        Dim comparison As StringComparison = If(chkMatchCase.Checked,
                                               StringComparison.Ordinal,
                                               StringComparison.OrdinalIgnoreCase)

        Dim text As String = _target.Text
        Dim count As Integer = 0
        Dim searchFrom As Integer = 0

        Do
            Dim index As Integer = text.IndexOf(search, searchFrom, comparison)
            If index < 0 Then Exit Do

            text = text.Substring(0, index) & replace & text.Substring(index + search.Length)

            ' Continue searching after the replacement text to avoid
            ' re-matching within the inserted text itself.
            searchFrom = index + replace.Length
            count += 1
        Loop

        If count > 0 Then
            ' When nothing matched, the text box is left untouched.
            _target.Text = text
        End If

        MessageBox.Show(Me, String.Format("{0} replacement(s) made.", count),
                        "Replace All",
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub FindNext()
        If _target Is Nothing OrElse txtFind.TextLength = 0 Then Return

        Dim search As String = txtFind.Text
        Dim comparison As StringComparison = If(chkMatchCase.Checked,
                                               StringComparison.Ordinal,
                                               StringComparison.OrdinalIgnoreCase)

        Dim direction As String = CStr(cboDirection.SelectedItem)
        ' With no selected item, the search falls back to forward ("All").
        If String.IsNullOrEmpty(direction) Then direction = "All"

        Dim text As String = _target.Text
        ' Empty text returns without showing the "Cannot find" message.
        If text.Length = 0 Then Return

        Dim index As Integer = -1

        If direction = "Up" Then
            ' Search backwards from the start of the current selection.
            Dim startPos As Integer = Math.Max(0, _target.SelectionStart - 1)
            ' LastIndexOf searches backward from startPos, and a match must end at or before it,
            ' so starting one before SelectionStart keeps the current selection from being found
            ' again.
            index = text.LastIndexOf(search, startPos, comparison)
        Else
            ' "Down" and "All" both search forward from the end of the current
            ' selection to the end of the text. (All in NotePad wraps to the
            ' start, but that's rarely useful in our dialogs).
            Dim startPos As Integer = _target.SelectionStart + _target.SelectionLength
            ' IndexOf throws if startIndex is past Length, so the start is clamped to the text.
            If startPos < 0 Then startPos = 0
            If startPos > text.Length Then startPos = text.Length
            index = text.IndexOf(search, startPos, comparison)
        End If

        If index >= 0 Then
            _target.Focus()
            _target.SelectionStart = index
            _target.SelectionLength = search.Length
            _target.ScrollToCaret()
        Else
            MessageBox.Show(Me, "Cannot find the text you specified.",
                            "Find",
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Shared Function StringsEqual(ByVal a As String, ByVal b As String, ByVal matchCase As Boolean) As Boolean
        If matchCase Then
            Return String.Equals(a, b, StringComparison.Ordinal)
        End If
        Return String.Equals(a, b, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Sub btnFindNext_Click(sender As Object, e As EventArgs) Handles btnFindNext.Click

    End Sub
End Class
