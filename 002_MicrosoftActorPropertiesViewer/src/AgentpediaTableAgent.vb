Imports AgentObjects
''' <summary>
''' This form builds a wiki data table from one Agent character file and copies it to the clipboard
''' on request. It is the Agent twin of Form4.
''' </summary>
Public Class AgentpediaTableAgent

    Dim MyAgent As Agent

    Private Sub AgentpediaTableAgent_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        MyAgent = New Agent
        MyAgent.Connected = True
    End Sub

    Private Sub Open_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox1.Click, FrontierLabelControl1.Click
        OpenFileDialog1.InitialDirectory = Path.Combine(Application.StartupPath, "CHARS")
        If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            ' On an error the text box keeps whatever table it held before.
            Try
                Me.TextBox1.Text = BuildTable(OpenFileDialog1.FileName)
            Catch ex As Exception
                MessageBox.Show(Me, "Error loading ACS file:" & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads the character under the id "Char", reads its properties into the table and unloads it.
    ''' </summary>
    Public Function BuildTable(filename As String) As String
        MyAgent.Characters.Load("Char", filename)
        Try
            Dim Character As IAgentCtlCharacterEx = MyAgent.Characters("Char")

            Dim fileInfo As New FileInfo(filename)
            Dim fileSizeFormatted As String
            ' Same cut-off as Form4: below 1025 KB in kilobytes, above in megabytes.
            If fileInfo.Length / 1024 < 1025 Then
                fileSizeFormatted = Math.Round(fileInfo.Length / 1024).ToString("0") & " KB"
            Else
                fileSizeFormatted = (fileInfo.Length / (1024 * 1024)).ToString("0.00") & " MB"
            End If

            Dim AnimationCount As Integer = 0
            For Each animation In Character.AnimationNames
                AnimationCount += 1
            Next

            Dim sb As New System.Text.StringBuilder()
            sb.AppendLine("{{Agent data table")
            sb.AppendLine("| character name = " & Character.Name)
            sb.AppendLine("| file name = " & Path.GetFileName(filename))
            sb.AppendLine("| description = " & Character.Description)
            sb.AppendLine("| version = " & Character.Version)
            sb.AppendLine("| guid = " & Character.GUID)
            sb.AppendLine("| file size = " & fileSizeFormatted)
            sb.AppendLine("| animations = " & AnimationCount.ToString)
            sb.AppendLine("| width = " & Character.OriginalWidth.ToString & "px")
            sb.AppendLine("| height = " & Character.OriginalHeight.ToString & "px")
            sb.AppendLine("}}")
            Return sb.ToString
        Finally
            MyAgent.Characters.Unload("Char")
        End Try
    End Function

    Private Sub TextBox1_DoubleClick(sender As System.Object, e As System.EventArgs) Handles TextBox1.DoubleClick
        ' The green text marks a copy; Timer1 turns it back to black.
        TextBox1.ForeColor = Color.Green
        Timer1.Start()
        Copy_Click(sender, e)
    End Sub

    Private Sub Copy_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox2.Click, FrontierLabelControl2.Click
        ' Clipboard.SetText throws on an empty string, so an empty box is skipped.
        If Not String.IsNullOrEmpty(TextBox1.Text) Then
            Clipboard.SetText(TextBox1.Text)
        End If
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        TextBox1.ForeColor = Color.Black
        Timer1.Stop()
    End Sub
End Class
