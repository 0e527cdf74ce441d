' Lets the user choose either a background image file or a solid color, previews that choice, and
' inserts a matching Background.Image or Background.Color script line into the open ScriptForm's
' text. An image path takes priority, so the color is used only when the path box is empty, and
' picking a color clears the path. Both insert buttons build the line through
' BuildBackgroundScriptLine and find the script window by scanning the open forms.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO

Public Class Background
  ''' <summary>
  ''' Stays black until the color dialog confirms another choice; it supplies the generated line
  ''' whenever no image path is set.
  ''' </summary>
  Private SelectedColor As Color = Color.Black ' Default

  Private Sub Background_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
    PictureBox1.BackColor = SelectedColor
  End Sub

  Private Sub ImagePathTextbox_TextChanged(sender As Object, e As EventArgs) Handles ImagePathTextbox.TextChanged
    PreviewImage()
  End Sub

  Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
    PreviewImage()
  End Sub

  Private Sub OpenImgButton_Click(sender As Object, e As EventArgs) Handles OpenImgButton.Click
    Using ofd As New OpenFileDialog()
      ofd.Title = "Select Background Image"
      ofd.Filter = "Image Files|*.png;*.jpg;*.jpeg;*.bmp;*.gif|All Files|*.*"
      If ofd.ShowDialog() = DialogResult.OK Then
        ImagePathTextbox.Text = ofd.FileName
        PreviewImage()
      End If
    End Using
  End Sub

  Private Sub ColorDlgBtn_Click(sender As Object, e As EventArgs) Handles ColorDlgBtn.Click
    Using cd As New ColorDialog()
      cd.Color = SelectedColor
      If cd.ShowDialog() = DialogResult.OK Then
        SelectedColor = cd.Color
        ' Disposes the old bitmap before dropping it. Clearing the path afterwards makes the
        ' generated line switch to the color.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = Nothing
        PictureBox1.BackColor = SelectedColor
        ImagePathTextbox.Text = ""
      End If
    End Using
  End Sub

  Private Sub AddToBeginningBtn_Click(sender As Object, e As EventArgs) Handles AddToBeginningBtn.Click
    Dim line As String = BuildBackgroundScriptLine()
    If line = "" Then Exit Sub

    Dim sf As ScriptForm = GetScriptForm()
    If sf Is Nothing Then
      MessageBox.Show("Script window is not open.", "Script Not Found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Exit Sub
    End If

    sf.TextBox1.Text = line & Environment.NewLine & sf.TextBox1.Text
  End Sub

  Private Sub addToCurrentPstnBtn_Click(sender As Object, e As EventArgs) Handles addToCurrentPstnBtn.Click
    Dim line As String = BuildBackgroundScriptLine()
    If line = "" Then Exit Sub

    Dim sf As ScriptForm = GetScriptForm()
    If sf Is Nothing Then
      MessageBox.Show("Script window is not open.", "Script Not Found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Exit Sub
    End If

    ' Inserts the line at the caret, then moves the caret past the inserted text and line break so
    ' repeated clicks add lines in order. For example, with the caret at 10, a 25-character line
    ' and a two-character CRLF, the caret ends at 37.
    Dim pos As Integer = sf.TextBox1.SelectionStart
    sf.TextBox1.Text = sf.TextBox1.Text.Insert(pos, line & Environment.NewLine)
    sf.TextBox1.SelectionStart = pos + line.Length + Environment.NewLine.Length
    sf.TextBox1.Focus()
  End Sub

  ''' <summary>
  ''' Returns an empty string when the path names a missing file, and callers treat that as a
  ''' cancel. Otherwise it embeds the path with doubled quotes, or it embeds the color as an HTML
  ''' string; the default black gives Background.Color("Black").
  ''' </summary>
  Private Function BuildBackgroundScriptLine() As String
    Dim path As String = ImagePathTextbox.Text.Trim()

    If path <> "" Then
      If Not File.Exists(path) Then
        MessageBox.Show("The selected image file does not exist.", "Image Not Found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Return ""
      End If

      Return "Background.Image(""" & EscapeQuotes(path) & """)"
    End If

    Return "Background.Color(""" & ColorTranslator.ToHtml(SelectedColor) & """)"
  End Function

  Private Sub PreviewImage()
    Dim path As String = ImagePathTextbox.Text.Trim()
    ' Blank or missing paths are ignored silently here, because only BuildBackgroundScriptLine
    ' reports a missing file.
    If path = "" Then Exit Sub
    If Not File.Exists(path) Then Exit Sub

    Try
      If PictureBox1.Image IsNot Nothing Then
        PictureBox1.Image.Dispose()
        PictureBox1.Image = Nothing
      End If

      ' Copies the image into a new Bitmap so the file lock held by Image.FromFile is released
      ' when the Using ends, which leaves the file free to be changed.
      Using loaded As Image = Image.FromFile(path)
        PictureBox1.Image = New Bitmap(loaded)
      End Using

      PictureBox1.BackColor = Color.Black
    Catch ex As Exception
      MessageBox.Show("Could not preview image: " & ex.Message, "Preview Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Function GetScriptForm() As ScriptForm
    ' Returns the first ScriptForm found, or Nothing when none is open.
    For Each f As Form In Application.OpenForms
      If TypeOf f Is ScriptForm Then
        Return DirectCast(f, ScriptForm)
      End If
    Next
    Return Nothing
  End Function

  Private Shared Function EscapeQuotes(value As String) As String
    If value Is Nothing Then Return ""
    Return value.Replace(ControlChars.Quote, ControlChars.Quote & ControlChars.Quote)
  End Function

End Class
