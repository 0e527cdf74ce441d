''' <summary>
''' Lets the user pick a tint color and a duration, and turns them into a ScreenEffect.Tint script
''' line. The chosen color is kept in SelectedColor, which the color dialog updates and ColorPanel
''' displays. The add button reads the duration from msBox only when clicked, builds the call, and
''' appends it to the first open ScriptForm. If no ScriptForm is open, nothing is appended.
''' </summary>
Public Class ScreenEffects


    Private SelectedColor As Color = Color.Red
    Private Sub ScreenEffects_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ColorPanel.BackColor = SelectedColor
        msBox.Text = "0" ' set to Frontier's standard tinting time (for fading out)
    End Sub

    Private Sub ColorPanel_Paint(sender As Object, e As PaintEventArgs) Handles ColorPanel.Paint

    End Sub

    Private Sub ColorSelectBtn_Click(sender As Object, e As EventArgs) Handles ColorSelectBtn.Click
        Using colorDlg As New ColorDialog
            colorDlg.Color = SelectedColor
            If colorDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                SelectedColor = colorDlg.Color
                ColorPanel.BackColor = SelectedColor
                ColorPanel.Invalidate() ' Optional: only needed if custom drawing
            End If
        End Using
    End Sub


    Private Sub msBox_TextChanged(sender As Object, e As EventArgs) Handles msBox.TextChanged

    End Sub

    Private Sub AddToScriptBtn_Click(sender As Object, e As EventArgs) Handles AddToScriptBtn.Click
        Dim ms As Integer = 0

        If Not Integer.TryParse(msBox.Text.Trim(), ms) Then
            MessageBox.Show("Please enter a valid duration in milliseconds. Use 0 to keep the tint until cleared.", _
                            "Invalid Duration", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' A negative entry such as -5 is treated like 0, so it produces the two-argument call with
        ' no duration.
        If ms < 0 Then
            ms = 0
        End If

        ' ToHtml returns a name for known colors, so the default Red with 500 ms gives
        ' ScreenEffect.Tint("Red", 120, 500).
        Dim colorHex As String = ColorTranslator.ToHtml(SelectedColor)
        Dim script As String

        If ms > 0 Then
            script = "ScreenEffect.Tint(""" & colorHex & """, 120, " & ms.ToString() & ")"
        Else
            script = "ScreenEffect.Tint(""" & colorHex & """, 120)"
        End If

        Dim sf As ScriptForm = GetScriptForm()
        If sf Is Nothing Then
            MessageBox.Show("Script window is not open.", "Script Not Found", _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The trailing newline keeps each appended call on its own line.
        sf.TextBox1.AppendText(script & Environment.NewLine)
        sf.TextBox1.Focus()
    End Sub


    ''' <summary>
    ''' Returns the first ScriptForm found in Application.OpenForms, or Nothing when none is open.
    ''' </summary>
    Private Function GetScriptForm() As ScriptForm
        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is ScriptForm Then
                Return CType(frm, ScriptForm)
            End If
        Next
        Return Nothing
    End Function

End Class
