''' <summary>
''' A welcome window offering five start actions as tiles, plus a random tip and a list of recently
''' opened scripts. Each tile is a picture box paired with a label. A single click on either
''' highlights both through SelectTile. A double click runs that tile's action, which hands work to
''' Actor_Toolkit, ScriptForm or a new MACETest child form and then closes this window. The two
''' selection fields are shared by SelectTile and ClearSelection, and since SelectTile always clears
''' first, at most one pair is highlighted at a time.
''' </summary>
Public Class StartupWindow
    ''' <summary>
    ''' These hold the pair currently painted with SelectionColor, or Nothing when no tile is
    ''' selected; ClearSelection relies on them to know which controls to repaint.
    ''' </summary>
    Dim SelectedPicture As Control = Nothing
    Dim SelectedLabel As Control = Nothing

    ''' <summary>
    ''' The highlight is RGB 51,153,255, and deselecting paints Transparent rather than any colour
    ''' the control had before.
    ''' </summary>
    Private ReadOnly SelectionColor As Color = Color.FromArgb(51, 153, 255)
    Private ReadOnly NormalColor As Color = Color.Transparent

    ''' <summary>
    ''' ClearSelection must run before the fields are reassigned, otherwise the previous pair would
    ''' keep its highlight; clicking the already selected tile clears and re-highlights it with no
    ''' visible change.
    ''' </summary>
    Private Sub SelectTile(ByVal pic As Control, ByVal lbl As Control)
        ' Clears the current selection and highlights the selected picture and label

        ClearSelection()

        SelectedPicture = pic
        SelectedLabel = lbl

        ' Either argument may be Nothing, in which case only the other control is highlighted.
        If SelectedPicture IsNot Nothing Then
            SelectedPicture.BackColor = SelectionColor
        End If

        If SelectedLabel IsNot Nothing Then
            SelectedLabel.BackColor = SelectionColor
        End If
    End Sub

    Private Sub ClearSelection()
        ' Clears the current selection highlight and resets the selected picture and label

        If SelectedPicture IsNot Nothing Then
            SelectedPicture.BackColor = NormalColor
        End If

        If SelectedLabel IsNot Nothing Then
            SelectedLabel.BackColor = NormalColor
        End If

        ' Nulling the fields makes a second call a no-op.
        SelectedPicture = Nothing
        SelectedLabel = Nothing
    End Sub
    ' ========================== Launching Tools ==========================
    Private Sub LaunchMace()
        ' Launches the Microsoft Agent Character Editor (MACE) docked inside the main window

        Try
            ' Only this one fixed install path is checked.
            Dim acePath As String = "C:\Program Files (x86)\Microsoft Agent\Tools\ace.exe"

            ' On a missing editor the method returns early, so this window stays open and no child
            ' form is created.
            If Not IO.File.Exists(acePath) Then
                MsgBox("MACE was not detected in " & acePath & ". Please run the MACE installer from downloads.example or elsewhere.")
                Exit Sub
            End If

            Dim mace As New MACETest

            ' The editor form becomes a child of the Actor_Toolkit MDI window and is shown before
            ' the executable path is passed to LaunchAceDocked.
            mace.MdiParent = Actor_Toolkit

            mace.Show()
            mace.LaunchAceDocked(acePath)

            ' Close the window
            Me.Close()

        Catch ex As Exception
            ' Any exception from creating, showing or docking lands here, and Me.Close is skipped,
            ' so the welcome window remains.
            MsgBox("Could not launch MACE: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The new-script action consists only of closing this window.
    ''' </summary>
    Private Sub NewScript()
        ' Closes this window
        Me.Close()
    End Sub

    ''' <summary>
    ''' This window closes after LoadScriptAts returns, whatever that call did.
    ''' </summary>
    Private Sub OpenAtsScript()
        ' Loads an ATS script
        Actor_Toolkit.LoadScriptAts()
        Me.Close()
    End Sub

    Private Sub OpenMashScript()
        Actor_Toolkit.MSHScriptOpen()
        Me.Close()
    End Sub

    ''' <summary>
    ''' The recovery folder is opened through ScriptForm rather than Actor_Toolkit.
    ''' </summary>
    Private Sub OpenRecovery()
        ScriptForm.OpenRecoveryFolder()
        Me.Close()
    End Sub
    ''' <summary>
    ''' The list is cleared first so repeated calls never duplicate rows.
    ''' </summary>
    Private Sub LoadRecentFiles()
        ' Loads in the recent files history and sets it up in the list view

        RecentListView.Items.Clear()

        ' A missing setting is replaced with an empty collection and saved, so the loop below
        ' always has something to iterate.
        If My.Settings.RecentFiles Is Nothing Then
            My.Settings.RecentFiles = New System.Collections.Specialized.StringCollection
            My.Settings.Save()

        End If

        For Each path As String In My.Settings.RecentFiles
            ' Paths whose file no longer exists are hidden from the list but left in the setting;
            ' e.g. C:\Scripts\demo.ats shows as "demo.ats" with the full path beside it.
            If IO.File.Exists(path) Then
                Dim item As New ListViewItem(IO.Path.GetFileName(path))
                item.SubItems.Add(path)
                ' The full path in Tag is what RecentListView_DoubleClick reads back.
                item.Tag = path
                RecentListView.Items.Add(item)
            End If
        Next
    End Sub
    ' ========================== Select Events =========================
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        ' Picture and label of a tile call SelectTile with the same pair, so clicking either
        ' highlights both: PictureBox2 with label 1, PictureBox3 with 2, PictureBox4 with 3,
        ' PictureBox5 with 4, PictureBox6 with 5.
        SelectTile(PictureBox2, FrontierLabelControl1)
    End Sub

    Private Sub FrontierLabelControl1_Click(sender As Object, e As EventArgs) Handles FrontierLabelControl1.Click
        SelectTile(PictureBox2, FrontierLabelControl1)
    End Sub

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        SelectTile(PictureBox3, FrontierLabelControl2)
    End Sub

    Private Sub FrontierLabelControl2_Click(sender As Object, e As EventArgs) Handles FrontierLabelControl2.Click
        SelectTile(PictureBox3, FrontierLabelControl2)
    End Sub

    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        SelectTile(PictureBox4, FrontierLabelControl3)
    End Sub

    Private Sub FrontierLabelControl3_Click(sender As Object, e As EventArgs) Handles FrontierLabelControl3.Click
        SelectTile(PictureBox4, FrontierLabelControl3)
    End Sub

    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox5.Click
        SelectTile(PictureBox5, FrontierLabelControl4)
    End Sub

    Private Sub FrontierLabelControl4_Click(sender As Object, e As EventArgs) Handles FrontierLabelControl4.Click
        SelectTile(PictureBox5, FrontierLabelControl4)
    End Sub

    Private Sub PictureBox6_Click(sender As Object, e As EventArgs) Handles PictureBox6.Click
        SelectTile(PictureBox6, FrontierLabelControl5)
    End Sub

    Private Sub FrontierLabelControl5_Click(sender As Object, e As EventArgs) Handles FrontierLabelControl5.Click
        SelectTile(PictureBox6, FrontierLabelControl5)
    End Sub
    ' ========================== Double Click Events =========================
    Private Sub PictureBox2_DoubleClick(sender As Object, e As EventArgs) Handles PictureBox2.DoubleClick
        ' Double clicks use the same pairing: tile 1 new script, 2 MACE, 3 ATS, 4 MASH, 5 recovery
        ' folder.
        NewScript()
    End Sub

    Private Sub FrontierLabelControl1_DoubleClick(sender As Object, e As EventArgs) Handles FrontierLabelControl1.DoubleClick
        NewScript()
    End Sub
    Private Sub PictureBox3_DoubleClick(sender As Object, e As EventArgs) Handles PictureBox3.DoubleClick
        LaunchMace()
    End Sub

    Private Sub FrontierLabelControl2_DoubleClick(sender As Object, e As EventArgs) Handles FrontierLabelControl2.DoubleClick
        LaunchMace()
    End Sub

    Private Sub PictureBox4_DoubleClick(sender As Object, e As EventArgs) Handles PictureBox4.DoubleClick
        OpenAtsScript()
    End Sub

    Private Sub FrontierLabelControl3_DoubleClick(sender As Object, e As EventArgs) Handles FrontierLabelControl3.DoubleClick
        OpenAtsScript()
    End Sub

    Private Sub PictureBox5_DoubleClick(sender As Object, e As EventArgs) Handles PictureBox5.DoubleClick
        OpenMashScript()
    End Sub

    Private Sub FrontierLabelControl4_DoubleClick(sender As Object, e As EventArgs) Handles FrontierLabelControl4.DoubleClick
        OpenMashScript()
    End Sub

    Private Sub PictureBox6_DoubleClick(sender As Object, e As EventArgs) Handles PictureBox6.DoubleClick
        OpenRecovery()
    End Sub

    Private Sub FrontierLabelControl5_DoubleClick(sender As Object, e As EventArgs) Handles FrontierLabelControl5.DoubleClick
        OpenRecovery()
    End Sub
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub FrontierLabelControl1_Load(sender As Object, e As EventArgs) Handles FrontierLabelControl1.Load

    End Sub

    Private Sub FrontierLabelControl3_Load(sender As Object, e As EventArgs) Handles FrontierLabelControl3.Load

    End Sub

    Private Sub FrontierLabelControl4_Load(sender As Object, e As EventArgs) Handles FrontierLabelControl4.Load

    End Sub

    Private Sub FrontierLabelControl5_Load(sender As Object, e As EventArgs) Handles FrontierLabelControl5.Load

    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        ' The box is inverted: checked stores False, meaning the welcome window should not be
        ' enabled, and the change is saved at once.
        My.Settings.EnableWelcomeWindow = Not CheckBox1.Checked
        My.Settings.Save()

    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' This button closes the window without running any action.
        Me.Close()
    End Sub

    Private Sub RecentListView_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RecentListView.SelectedIndexChanged

    End Sub

    Private Sub RecentListView_DoubleClick(sender As Object, e As EventArgs) Handles RecentListView.DoubleClick
        ' A double click on empty space leaves nothing selected, so nothing is opened.
        If RecentListView.SelectedItems.Count = 0 Then Exit Sub

        ' Tag is an Object holding the full path set in LoadRecentFiles and is converted
        ' implicitly to String here.
        Dim scriptPath As String = RecentListView.SelectedItems(0).Tag

        Actor_Toolkit.OpenRecentScript(scriptPath)

        Me.Close()
    End Sub

    Private Sub StartupWindow_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each of the 14 tips embeds vbCrLf so it spans two lines in the label.
        Dim tips As New List(Of String) From {
    "That SELNENEX automatically creates a backup copy of the script" & vbCrLf & "you are working on?",
    "That you can open the auto-recovery folder from Settings" & vbCrLf & "if you need to recover an older script?",
    "That SELNENEX can load both Microsoft Agent and Microsoft Actor" & vbCrLf & "characters?",
    "That SELNENEX supports MASH scripts by converting them into" & vbCrLf & "SELNENEX-compatible script commands?",
    "That modules can add extra tools to SELNENEX without changing" & vbCrLf & "the main program?",
    "That you can use the Background tool to create fullscreen" & vbCrLf & "color or image backgrounds for scripts?",
    "That SELNENEX can use WAV files with character speech for" & vbCrLf & "lip-sync style playback?",
    "That the script repair tool can fix some broken line breaks" & vbCrLf & "and missing parentheses?",
    "That SELNENEX can remember recently opened scripts so you can" & vbCrLf & "get back to work faster?",
    "That SELNENEX includes tools inspired by MASH, but supports newer" & vbCrLf & "features and character formats?",
    "That you can use speech tags like whisper, pitch, speed, and" & vbCrLf & "pause inside character speech?",
    "That SELNENEX stores user modules in your AppData Roaming folder" & vbCrLf & "so they can be updated without admin rights?",
    "That scripts are usually very small, so auto-recovery can keep" & vbCrLf & "many backups without using much space?",
    "That SELNENEX can run scripts silently when an ATS file is opened" & vbCrLf & "directly from Windows?"
}


        Dim rng As New Random()
        ' Next(Count) returns 0 through Count minus 1, so with 14 tips any index 0 to 13 can be
        ' picked.
        FrontierLabelControl7.Text = tips(rng.Next(tips.Count))

        ' Recent tab column setup
        RecentListView.View = View.Details
        ' Columns are added only when none exist, so columns already present, for example from the
        ' designer, are not duplicated.
        If RecentListView.Columns.Count = 0 Then
            RecentListView.Columns.Add("File", 180)
            RecentListView.Columns.Add("Path", 350)
        End If

        ' Full-row selection lets a click on the Path column select the row as well.
        RecentListView.FullRowSelect = True

        ' Items are loaded only after the columns exist, so each item's subitem has a Path column
        ' to show in.
        LoadRecentFiles()
    End Sub


End Class
