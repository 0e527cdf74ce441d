''' <summary>
''' Edits the user settings that the program reads; saving also gives the tools list its colours.
''' </summary>
Public Class SettingsDialogbox
    ' Kept apart from the button's colour: an empty setting (no transparency colour) must stay empty.
    Private _transparency As Color

    Private Sub SettingsDialogbox_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        btnListBack.BackColor = My.Settings.ListBoxBackcolor
        btnListFore.BackColor = My.Settings.ListBoxForecolor
        _transparency = My.Settings.DefaultTransparencyColor
        btnTransparency.BackColor = _transparency
        chkHideGuide.Checked = My.Settings.HideGuideWhenScripting
        chkWelcome.Checked = My.Settings.EnableWelcomeWindow
        txtAssistant.Text = My.Settings.AssistantPath
    End Sub

    ' Each colour button shows its colour and opens the colour dialog on it.
    Private Sub ColorButton_Click(sender As Object, e As EventArgs) Handles btnListBack.Click, btnListFore.Click, btnTransparency.Click
        Dim btn = DirectCast(sender, Button)
        ColorDialog1.Color = btn.BackColor
        If ColorDialog1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        btn.BackColor = ColorDialog1.Color
        If btn Is btnTransparency Then _transparency = ColorDialog1.Color
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' The guide loads the assistant at every start, so a path naming no file is not saved.
        If Not File.Exists(txtAssistant.Text) Then
            MessageBox.Show(Me, "The assistant file was not found: " & txtAssistant.Text, "Settings")
            Exit Sub
        End If
        SaveSettings()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Public Sub SaveSettings()
        My.Settings.ListBoxBackcolor = btnListBack.BackColor
        My.Settings.ListBoxForecolor = btnListFore.BackColor
        My.Settings.DefaultTransparencyColor = _transparency
        My.Settings.HideGuideWhenScripting = chkHideGuide.Checked
        My.Settings.EnableWelcomeWindow = chkWelcome.Checked
        My.Settings.AssistantPath = txtAssistant.Text
        My.Settings.Save()

        Dim main = TryCast(Me.MdiParent, Actor_Toolkit)
        If main IsNot Nothing Then
            main.lstTools.BackColor = My.Settings.ListBoxBackcolor
            main.lstTools.ForeColor = My.Settings.ListBoxForecolor
        End If
    End Sub
End Class
