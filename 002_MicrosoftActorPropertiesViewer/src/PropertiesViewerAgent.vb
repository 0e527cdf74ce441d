' Opens a Microsoft Agent character file, loads it under the fixed ID "Char", and copies its
' properties, balloon colors and font, and animation names into the form's controls. The Load
' handler creates the Agent control first. LoadCharacterProperties then replaces any earlier
' character and fills the fields. The play and stop buttons act on the shared Character field. The
' load, play and stop handlers wrap their Agent calls in Try blocks and report failures in a
' message box.
Imports AgentObjects

Public Class PropertiesViewerAgent

    ''' <summary>
    ''' Created once in the Load handler and shared by every handler that reaches the Characters
    ''' collection.
    ''' </summary>
    Dim MyAgent As Agent
    ''' <summary>
    ''' Character currently loaded under "Char"; it stays Nothing until a load first fetches it, and
    ''' the play and stop handlers check this before use.
    ''' </summary>
    Dim Character As IAgentCtlCharacterEx

    Private Sub PropertiesViewerAgent_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' LoadCharacterProperties relies on MyAgent already existing and being connected when the
        ' first file is chosen.
        MyAgent = New Agent
        MyAgent.Connected = True
        ClearFields()

    End Sub

    Private Sub OpenACSButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenACSButton.Click
        Using ofd As New OpenFileDialog
            ofd.Title = "Select a Microsoft Agent character"
            ofd.Filter = "Agent characters (*.acs;*.acf)|*.acs;*.acf|All files (*.*)|*.*"

            'if we were cancelled... exit
            If ofd.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

            'load stuff...
            LoadCharacterProperties(ofd.FileName)

        End Using
    End Sub

    ''' <summary>
    ''' Every file is loaded under the same ID "Char", so any earlier character is unloaded first.
    ''' An unload failure is swallowed so the new load can still go ahead.
    ''' </summary>
    Private Sub LoadCharacterProperties(ByVal filePath As String)

        Try
            If Not Character Is Nothing Then
                Try
                    MyAgent.Characters.Unload("Char")
                Catch

                End Try
                ' Cleared before the new load, so if Load throws, the play and stop buttons report
                ' that no character is loaded.
                Character = Nothing
            End If

            MyAgent.Characters.Load("Char", filePath)
            Application.DoEvents()
            Character = MyAgent.Characters("Char")

            NameTextbox.Text = Character.Name
            DescriptionTextbox.Text = Character.Description
            ExtraDataTextbox.Text = Character.ExtraData

            ' OriginalHeight and OriginalWidth are numbers, so they are turned into text for the
            ' textboxes.
            HeightTextbox.Text = Character.OriginalHeight.ToString
            WidthTextbox.Text = Character.OriginalWidth.ToString

            GUIDTextbox.Text = Character.GUID
            TTSIDTextbox.Text = Character.TTSModeID

            SpeedTextbox.Text = Character.Speed.ToString
            PitchTextbox.Text = Character.Pitch.ToString

            VersionTextbox.Text = Character.Version

            AnimationCombobox.Items.Clear()

            'colorization
            FrontierRgnwndControl1.BalloonBackColor = ColorTranslator.FromOle(Character.Balloon.BackColor)
            FrontierRgnwndControl1.BalloonBorderColor = ColorTranslator.FromOle(Character.Balloon.BorderColor)
            ' FromOle turns the balloon's OLE color integers into .NET colors. The label also
            ' takes the balloon back color, so its sample text sits on the same background.
            BalloonLabel.ForeColor = ColorTranslator.FromOle(Character.Balloon.ForeColor)
            BalloonLabel.BackColor = ColorTranslator.FromOle(Character.Balloon.BackColor)

            ' Uses a fixed font name when the balloon reports an empty or whitespace name.
            Dim fontname As String = Character.Balloon.FontName
            If String.IsNullOrWhiteSpace(fontname) Then
                fontname = "Microsoft Sans Serif"
            End If
            ' The size stays 10 if reading FontSize throws, so one bad property does not abort the
            ' whole load.
            Dim fontsize As Single = 10
            Try
                fontsize = Character.Balloon.FontSize
            Catch

            End Try

            ' Each true flag ORs in its bit. For example, bold and italic give Bold Or Italic, and
            ' both are applied to the label font.
            Dim style As FontStyle = FontStyle.Regular
            If Character.Balloon.FontBold Then style = style Or FontStyle.Bold
            If Character.Balloon.FontItalic Then style = style Or FontStyle.Italic
            If Character.Balloon.FontUnderline Then style = style Or FontStyle.Underline
            If Character.Balloon.FontStrikethru Then style = style Or FontStyle.Strikeout

            BalloonLabel.Font = New Font(fontname, fontsize, style)


            ' Counted while iterating; this matches the combo's item count because the combo was
            ' cleared above.
            Dim AnimationCount As Integer = 0

            For Each animation In Character.AnimationNames
                AnimationCombobox.Items.Add(animation.ToString)
                AnimationCount += 1
            Next

            AnimationCountTextbox.Text = AnimationCount.ToString

            ' Preselecting the first name lets Play work at once. With no animations, SelectedItem
            ' stays Nothing and Play reports that.
            If AnimationCombobox.Items.Count > 0 Then
                AnimationCombobox.SelectedIndex = 0
            End If

            Character.Show()
        Catch ex As Exception
            ' Fields set before the failure keep their new values; nothing is reset here.
            MessageBox.Show("Error loading character: " & ex.Message, "Properties Viewer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Blanks the property textboxes and the animation list, but leaves the balloon colors and font
    ''' unchanged.
    ''' </summary>
    Private Sub ClearFields()
        NameTextbox.Text = ""
        DescriptionTextbox.Text = ""
        ExtraDataTextbox.Text = ""
        HeightTextbox.Text = ""
        WidthTextbox.Text = ""
        GUIDTextbox.Text = ""
        TTSIDTextbox.Text = ""
        SpeedTextbox.Text = ""
        PitchTextbox.Text = ""
        AnimationCountTextbox.Text = ""
        VersionTextbox.Text = ""
        AnimationCombobox.Items.Clear()
    End Sub

    ''' <summary>
    ''' This handler and the change handlers below it have empty bodies, so editing a field has no
    ''' effect on the loaded character.
    ''' </summary>
    Private Sub NameTextbox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameTextbox.TextChanged

    End Sub

    Private Sub AnimationCombobox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnimationCombobox.SelectedIndexChanged

    End Sub

    Private Sub DescriptionTextbox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DescriptionTextbox.TextChanged

    End Sub

    Private Sub ExtraDataTextbox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtraDataTextbox.TextChanged

    End Sub

    Private Sub HeightTextbox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HeightTextbox.TextChanged

    End Sub

    Private Sub WidthTextbox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WidthTextbox.TextChanged

    End Sub

    Private Sub GUIDTextbox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GUIDTextbox.TextChanged

    End Sub

    Private Sub TTSIDTextbox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TTSIDTextbox.TextChanged

    End Sub


    Private Sub SpeedTextbox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeedTextbox.TextChanged

    End Sub

    Private Sub PitchTextbox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PitchTextbox.TextChanged

    End Sub

    Private Sub AnimationCountTextbox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnimationCountTextbox.TextChanged

    End Sub

    Private Sub VersionTextbox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VersionTextbox.TextChanged

    End Sub

    ''' <summary>
    ''' Requires a loaded character and a selected name, then makes the character visible before
    ''' playing the selected animation.
    ''' </summary>
    Private Sub PlayAnimation_Click(sender As System.Object, e As System.EventArgs) Handles PlayAnimation.Click
        Try

            If Character Is Nothing Then
                MessageBox.Show("Load a character first.")
            ElseIf AnimationCombobox.SelectedItem Is Nothing Then
                MessageBox.Show("Select an animation first.")
            Else

                Dim Animation As String = AnimationCombobox.SelectedItem.ToString

                Character.Show(0)

                Character.Play(Animation)

            End If
        Catch ex As Exception
            MessageBox.Show("Error playing animation: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Stop handler: it needs a loaded character and a selected animation, then calls StopAll on
    ''' the character.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Try
            If Character Is Nothing Then
                MessageBox.Show("Load a character first.")
            ElseIf AnimationCombobox.SelectedItem Is Nothing Then
                MessageBox.Show("Unknown error occurred.")
            Else

                Dim Animation As String = AnimationCombobox.SelectedItem.ToString

                Character.StopAll()

            End If
        Catch ex As Exception
            MessageBox.Show("Error stopping animation: " & ex.Message)
        End Try
    End Sub
End Class
