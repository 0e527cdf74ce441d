''' <summary>
''' Decompiler: loads an actor file, lists its actions, previews a pose and exports poses as PNG files.
''' </summary>
Public Class Form1

    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        OpenAndDecompileAct()
    End Sub

    Friend Sub OpenAndDecompileAct()
        Using dlg As New OpenFileDialog With {.InitialDirectory = IO.Path.Combine(Application.StartupPath, "ACTORS"),
                                              .Filter = "Actor files (*.act;*.ani)|*.act;*.ani|All files (*.*)|*.*"}
            If dlg.ShowDialog(Me) = DialogResult.OK Then LoadAct(dlg.FileName)
        End Using
    End Sub

    ''' <summary>
    ''' Setting SourceFile comes first because every later line reads the loaded file back from the
    ''' control. Any exception shows one message and leaves the labels and list as far as they got.
    ''' </summary>
    Public Sub LoadAct(path As String)
        Try
            FrontierActorControl1.SourceFile = path
            lblFile.Text = IO.Path.GetFileName(path)
            With FrontierActorControl1
                ' {5} is the line break, so the label shows four lines: name, "Version" and
                ' version, size with animation count (e.g. "32 x 48 pixels, 12 animations"), then
                ' the description.
                lblMeta.Text = String.Format("{0}{5}Version {1}{5}{3} x {4} pixels, {6} animations{5}{2}",
                    .CharacterName, .CharacterVersion, .CharacterDescription, .PixelWidth, .PixelHeight, Environment.NewLine, .CharacterAnimationCount)
            End With
            ' The list is cleared so actions from a previous file do not remain, and the first one
            ' is selected so preview and export have an item.
            cboActions.Items.Clear()
            For Each id In FrontierActorControl1.Engine.GetActions()
                cboActions.Items.Add(id)
            Next
            If cboActions.Items.Count > 0 Then cboActions.SelectedIndex = 0
        Catch ex As Exception
            MessageBox.Show(Me, "Error loading ACT file:" & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnPreviewPose_Click(sender As Object, e As EventArgs) Handles btnPreviewPose.Click
        If cboActions.SelectedItem IsNot Nothing Then FrontierActorControl1.PlayAction(CInt(cboActions.SelectedItem))
    End Sub

    Private Sub btnExportPose_Click(sender As Object, e As EventArgs) Handles btnExportPose.Click
        If cboActions.SelectedItem Is Nothing Then Exit Sub
        ' Yes exports every listed action, No only the selected one, and Cancel (or cancelling the
        ' folder dialog) exports nothing.
        Dim answer = MessageBox.Show(Me, "Export every action? (No: only the selected one)", "Export Pose", MessageBoxButtons.YesNoCancel)
        If answer = DialogResult.Cancel Then Exit Sub
        Using dlg As New FolderBrowserDialog
            If dlg.ShowDialog(Me) = DialogResult.OK Then ExportPoses(dlg.SelectedPath, answer = DialogResult.Yes)
        End Using
    End Sub

    ''' <summary>Saves the control's picture of each action as pose&lt;id&gt;.png in folder.</summary>
    Public Sub ExportPoses(folder As String, allActions As Boolean)
        ' With three actions listed and Yes chosen, ids holds all three and the bar runs to 3;
        ' with No it holds the one selected id.
        Dim ids = If(allActions, cboActions.Items.Cast(Of Integer)().ToArray(), {CInt(cboActions.SelectedItem)})
        progress.Maximum = ids.Length
        progress.Value = 0
        For Each id In ids
            ' Each action is played before the capture, so every file shows that pose, drawn at
            ' the control's current size, and is saved as pose<id>.png.
            FrontierActorControl1.PlayAction(id)
            Using bmp As New Bitmap(FrontierActorControl1.Width, FrontierActorControl1.Height)
                FrontierActorControl1.DrawToBitmap(bmp, New Rectangle(Point.Empty, bmp.Size))
                bmp.Save(IO.Path.Combine(folder, "pose" & id & ".png"), Imaging.ImageFormat.Png)
            End Using
            progress.Value += 1
        Next
    End Sub

End Class
