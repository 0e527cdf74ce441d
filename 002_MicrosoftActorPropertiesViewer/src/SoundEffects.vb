' A form for adding a sound-effect line to a script. OpenFile fills TextBox1 with a chosen path.
' AddToScriptbtn then checks that path and appends a quoted SoundEffect.Play call to the first
' open ScriptForm's TextBox1. A message box stops the step if the path is empty, the file is
' missing, or no ScriptForm is open.
Imports System.IO

Public Class SoundEffects
    Private Sub SoundEffects_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub OpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFile.Click
        Using dlg As New OpenFileDialog()
            dlg.Title = "Select Sound Effect"
            ' WAV is listed first, so it is the filter shown by default.
            dlg.Filter = "WAV Files|*.wav|All Files|*.*"

            If dlg.ShowDialog() = DialogResult.OK Then
                TextBox1.Text = dlg.FileName
            End If
        End Using
    End Sub


    Private Sub AddToScriptbtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToScriptbtn.Click
        ' The text is trimmed, so a path of only spaces counts as empty.
        Dim filePath As String = TextBox1.Text.Trim()
        If filePath = "" Then
            MessageBox.Show(
                "Please select a sound effect first.",
                "No Sound Selected",
                MessageBoxButtons.OK,
                MessageBoxIcon.Warning)
            Exit Sub
        End If

        If Not File.Exists(filePath) Then
            MessageBox.Show(
                "The selected sound file does not exist.",
                "File Not Found",
                MessageBoxButtons.OK,
                MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Embedded quotes are doubled, so a value x"y becomes SoundEffect.Play("x""y").
        Dim commandText As String = "SoundEffect.Play(""" & EscapeQuotes(filePath) & """)"

        Dim scriptForm As ScriptForm = GetScriptForm()
        If scriptForm Is Nothing Then
            MessageBox.Show(
                "Script window is not open.",
                "Script Not Found",
                MessageBoxButtons.OK,
                MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The line is appended after any text the user already typed, so each click adds one more
        ' command.
        scriptForm.TextBox1.AppendText(commandText & Environment.NewLine)
        scriptForm.TextBox1.Focus()
    End Sub

    ''' <summary>
    ''' Returns the first ScriptForm found in Application.OpenForms, or Nothing when none is open.
    ''' </summary>
    Private Function GetScriptForm() As ScriptForm
        For Each openForm As Form In Application.OpenForms
            If TypeOf openForm Is ScriptForm Then
                Return DirectCast(openForm, ScriptForm)
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Nothing becomes an empty string rather than raising an error on Replace.
    ''' </summary>
    Private Shared Function EscapeQuotes(value As String) As String
        If value Is Nothing Then
            Return ""
        End If

        Return value.Replace("""", """""")
    End Function

End Class
