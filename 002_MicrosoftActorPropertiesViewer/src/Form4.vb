' Lets the user pick an actor file, loads it into FrontierActorControl2, and turns the control's
' values into a text block of "| key = value" lines, wrapped in "{{" and "}}", shown in TextBox1.
' Button1, PictureBox1 and FrontierLabelControl1 each run the same load-and-format steps in their
' own copy, so a change to the output must be made in all three. The text is copied to the
' clipboard on a double-click of TextBox1, on PictureBox2 or on FrontierLabelControl2. Only the
' double-click also turns the text green, and Timer1 turns it back to black.
Imports System.IO
Imports FrontierUtopia
Public Class Form4

    Private Sub RichTextBox1_TextChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub Form4_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' Only this handler sets InitialDirectory. The other two open the same dialog object, so
        ' they start from whatever directory it holds at that time.
        OpenFileDialog1.InitialDirectory = Path.Combine(Application.StartupPath, "ACTORS")
        If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            Dim filename As String = OpenFileDialog1.FileName

            Try
                ' SourceFile is set before anything is read because CharacterName,
                ' CharacterDescription, CharacterAnimationCount, PixelWidth and PixelHeight below
                ' are read from this control. If any step in the Try throws, the rest is skipped,
                ' TextBox1 keeps its earlier text and the control stays visible.
                Me.FrontierActorControl2.SourceFile = filename

                Dim fileInfo As System.IO.FileInfo = New System.IO.FileInfo(filename)
                ' Length is in bytes and "/" gives a Double, so 2560 bytes becomes 2.5.
                Dim fileSizeInKB As Double = (fileInfo.Length / 1024) ' Convert to kilobytes

                Dim fileSizeFormatted As String
                ' The cut is at 1025 KB, not 1024. 1,048,576 bytes is 1024 KB and still shows as
                ' "1024 KB". Math.Round rounds halves to even, so 2.5 shows as "2 KB".
                If fileSizeInKB < 1025 Then
                    ' If file size is smaller than 1024 KB, display in kilobytes
                    fileSizeFormatted = Math.Round(fileSizeInKB).ToString("0") & " KB"
                Else
                    ' If file size is 1 MB or larger, display in megabytes with two decimal places
                    Dim fileSizeInMB As Double = (fileInfo.Length / (1024 * 1024)) ' Convert to megabytes
                    ' For example, 1,572,864 bytes is 1.5 MB and shows as "1.50 MB".
                    fileSizeFormatted = fileSizeInMB.ToString("0.00") & " MB"
                End If
                Dim sb As New System.Text.StringBuilder()
                ' The braces are literal text, since AppendLine does no format substitution.
                ' AppendLine ends each line with Environment.NewLine.
                sb.AppendLine("{{Actor data table")
                sb.AppendLine("| character name = " & Me.FrontierActorControl2.CharacterName)
                sb.AppendLine("| file name = " & Path.GetFileName(filename))
                sb.AppendLine("| description = " & Me.FrontierActorControl2.CharacterDescription)
                ' This line is the same fixed text for every file.
                sb.AppendLine("| pick me =TBA, YOU MAY LEAVE THIS BLANK FOR NOW!")
                sb.AppendLine("| file size = " & fileSizeFormatted)

                sb.AppendLine("| animations = " & Me.FrontierActorControl2.CharacterAnimationCount.ToString)

                sb.AppendLine("| width = " & Me.FrontierActorControl2.PixelWidth.ToString & "px")
                sb.AppendLine("| height = " & Me.FrontierActorControl2.PixelHeight.ToString & "px")
                sb.AppendLine("}}")

                ' The whole text is set before the replacement below. Each assignment to Text
                ' raises TextChanged, whose handler does nothing.
                Me.TextBox1.Text = sb.ToString

                ' If TextBox1.Text contains the word "Retriever" then replace the instance with the word "Anybody"
                If Me.TextBox1.Text.Contains("Retriever") Then
                    ' Replace is case-sensitive and changes every occurrence anywhere in the
                    ' block, including inside the file name and description.
                    Me.TextBox1.Text = Me.TextBox1.Text.Replace("Retriever", "Anybody")
                End If

                ' The control is hidden only after a successful load, because an exception jumps
                ' past this line.
                Me.FrontierActorControl2.Hide()

            Catch ex As Exception
                ' The message shows only the exception text. The file name is not included.
                MessageBox.Show(Me, "Error loading ACT file:" & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub TextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub TextBox1_DoubleClick(sender As System.Object, e As System.EventArgs) Handles TextBox1.DoubleClick
        ' The green marks a copy. Timer1_Tick sets the color back after one tick.
        TextBox1.ForeColor = Color.Green
        Timer1.Start()
        ' Clipboard.SetText throws on an empty string, so nothing is copied before a file has been
        ' loaded.
        If Not String.IsNullOrEmpty(TextBox1.Text) Then
            Clipboard.SetText(TextBox1.Text)
        End If
    End Sub

    Private Sub PictureBox1_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox1.Click

        ' These are the same steps as Button1_Click, except that InitialDirectory is not set.
        If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            Dim filename As String = OpenFileDialog1.FileName

            Try
                Me.FrontierActorControl2.SourceFile = filename

                Dim fileInfo As System.IO.FileInfo = New System.IO.FileInfo(filename)
                Dim fileSizeInKB As Double = (fileInfo.Length / 1024) ' Convert to kilobytes

                Dim fileSizeFormatted As String
                If fileSizeInKB < 1025 Then
                    ' If file size is smaller than 1024 KB, display in kilobytes
                    fileSizeFormatted = Math.Round(fileSizeInKB).ToString("0") & " KB"
                Else
                    ' If file size is 1 MB or larger, display in megabytes with two decimal places
                    Dim fileSizeInMB As Double = (fileInfo.Length / (1024 * 1024)) ' Convert to megabytes
                    fileSizeFormatted = fileSizeInMB.ToString("0.00") & " MB"
                End If
                Dim sb As New System.Text.StringBuilder()
                sb.AppendLine("{{Actor data table")
                sb.AppendLine("| character name = " & Me.FrontierActorControl2.CharacterName)
                sb.AppendLine("| file name = " & Path.GetFileName(filename))
                sb.AppendLine("| description = " & Me.FrontierActorControl2.CharacterDescription)
                sb.AppendLine("| pick me =TBA, YOU MAY LEAVE THIS BLANK FOR NOW!")
                sb.AppendLine("| file size = " & fileSizeFormatted)

                sb.AppendLine("| animations = " & Me.FrontierActorControl2.CharacterAnimationCount.ToString)

                sb.AppendLine("| width = " & Me.FrontierActorControl2.PixelWidth.ToString & "px")
                sb.AppendLine("| height = " & Me.FrontierActorControl2.PixelHeight.ToString & "px")
                sb.AppendLine("}}")

                Me.TextBox1.Text = sb.ToString
                ' If TextBox1.Text contains the word "Retriever" then replace the instance with the word "Anybody"
                If Me.TextBox1.Text.Contains("Retriever") Then
                    Me.TextBox1.Text = Me.TextBox1.Text.Replace("Retriever", "Anybody")
                End If
                Me.FrontierActorControl2.Hide()

            Catch ex As Exception
                MessageBox.Show(Me, "Error loading ACT file:" & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If
    End Sub

    Private Sub PictureBox2_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox2.Click
        ' This copies the same text as a double-click on TextBox1, but it does not change the
        ' color or start Timer1.
        If Not String.IsNullOrEmpty(TextBox1.Text) Then
            Clipboard.SetText(TextBox1.Text)
        End If

    End Sub

    Private Sub FrontierLabelControl2_Load(sender As System.Object, e As System.EventArgs) Handles FrontierLabelControl2.Load

    End Sub

    Private Sub FrontierLabelControl1_Load(sender As System.Object, e As System.EventArgs) Handles FrontierLabelControl1.Load

    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' The timer stops itself, so each Start from a double-click gives exactly one reset to
        ' black.
        TextBox1.ForeColor = Color.Black
        Timer1.Stop()
    End Sub

    Private Sub FrontierLabelControl1_Click(sender As System.Object, e As System.EventArgs) Handles FrontierLabelControl1.Click
        ' This is the third copy of the load-and-format steps. Its output must match the other two
        ' handlers.
        If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            Dim filename As String = OpenFileDialog1.FileName

            Try
                Me.FrontierActorControl2.SourceFile = filename

                Dim fileInfo As System.IO.FileInfo = New System.IO.FileInfo(filename)
                Dim fileSizeInKB As Double = (fileInfo.Length / 1024) ' Convert to kilobytes

                Dim fileSizeFormatted As String
                If fileSizeInKB < 1025 Then
                    ' If file size is smaller than 1024 KB, display in kilobytes
                    fileSizeFormatted = Math.Round(fileSizeInKB).ToString("0") & " KB"
                Else
                    ' If file size is 1 MB or larger, display in megabytes with two decimal places
                    Dim fileSizeInMB As Double = (fileInfo.Length / (1024 * 1024)) ' Convert to megabytes
                    fileSizeFormatted = fileSizeInMB.ToString("0.00") & " MB"
                End If
                Dim sb As New System.Text.StringBuilder()
                sb.AppendLine("{{Actor data table")
                sb.AppendLine("| character name = " & Me.FrontierActorControl2.CharacterName)
                sb.AppendLine("| file name = " & Path.GetFileName(filename))
                sb.AppendLine("| description = " & Me.FrontierActorControl2.CharacterDescription)
                sb.AppendLine("| pick me =TBA, YOU MAY LEAVE THIS BLANK FOR NOW!")
                sb.AppendLine("| file size = " & fileSizeFormatted)

                sb.AppendLine("| animations = " & Me.FrontierActorControl2.CharacterAnimationCount.ToString)

                sb.AppendLine("| width = " & Me.FrontierActorControl2.PixelWidth.ToString & "px")
                sb.AppendLine("| height = " & Me.FrontierActorControl2.PixelHeight.ToString & "px")
                sb.AppendLine("}}")

                Me.TextBox1.Text = sb.ToString
                ' If TextBox1.Text contains the word "Retriever" then replace the instance with the word "Anybody"
                If Me.TextBox1.Text.Contains("Retriever") Then
                    Me.TextBox1.Text = Me.TextBox1.Text.Replace("Retriever", "Anybody")
                End If

                Me.FrontierActorControl2.Hide()

            Catch ex As Exception
                MessageBox.Show(Me, "Error loading ACT file:" & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If
    End Sub

    Private Sub FrontierLabelControl2_Click(sender As Object, e As EventArgs) Handles FrontierLabelControl2.Click
        ' This is the same copy as PictureBox2_Click, with the same empty-text check.
        If Not String.IsNullOrEmpty(TextBox1.Text) Then
            Clipboard.SetText(TextBox1.Text)
        End If
    End Sub
End Class
