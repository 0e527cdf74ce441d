' Lets the user pick an actor file through a dialog, loads it into FrontierActorControl1 and fills
' text boxes with its size, name, description, version, pixel size and animation count. After a
' load, the action ids reported by the control's Engine are listed in ActionComboBox, named from
' #define lines in a defaultactions.h file found beside the program or beside the chosen file.
' Button1 stops playback and plays the selected id, clicking the actor plays action 5, and
' clicking the podium closes the form. The id-to-name map in _actionNameById is rebuilt on each
' successful open, just before the combo is refilled.
Imports System.IO
Imports System.Text.RegularExpressions

Public Class Form2

    ' -- ComboBox item type with independent Id and Text ----------------
    Private NotInheritable Class ActionItem
        Public ReadOnly Property Text As String
        Public ReadOnly Property Id As Integer

        Public Sub New(text As String, id As Integer)
            Me.Text = text
            Me.Id = id
        End Sub

        Public Overrides Function ToString() As String
            Return Me.Text
        End Function
    End Class

    ' -- Map of ActionId - ActionName loaded from defaultactions.h ------------
    Private _actionNameById As New Dictionary(Of Integer, String)

    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The open dialog starts in the ACTORS folder under the program's startup path.
        Dim startupFolder As String = IO.Path.Combine(Application.StartupPath, "ACTORS")
        OpenFileDialog1.InitialDirectory = startupFolder

        ' Keep data as Id/Text
        ActionComboBox.DropDownStyle = ComboBoxStyle.DropDownList
        ActionComboBox.DisplayMember = "Text"
        ActionComboBox.ValueMember = "Id"
    End Sub

    Private Sub btnOpen_Click(sender As Object, e As EventArgs) Handles btnOpen.Click
        OpenAndLoadAct()
    End Sub

    ''' <summary>
    ''' Only the extension decides the mode: ".ani" in any letter case turns auto idle off and
    ''' starts action 1 at once, while every other extension turns it on.
    ''' </summary>
    Private Sub ApplyAutoIdleByFile(filePath As String)
        Dim ext = IO.Path.GetExtension(filePath)

        If String.Equals(ext, ".ani", StringComparison.OrdinalIgnoreCase) Then
            FrontierActorControl1.AutoIdleEnabled = False
            FrontierActorControl1.PlayAction(1)
        ElseIf String.Equals(ext, ".act", StringComparison.OrdinalIgnoreCase) Then
            FrontierActorControl1.AutoIdleEnabled = True
        Else
            FrontierActorControl1.AutoIdleEnabled = True
        End If
    End Sub

    Friend Sub OpenAndLoadAct()
        ' A cancelled dialog leaves the current actor and fields untouched.
        If OpenFileDialog1.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

            Try
                'Assign TransparencyColor before anything else
                FrontierActorControl1.TransparencyColor = My.Settings.DefaultTransparencyColor
                FrontierActorControl1.Visible = True
                ' The text boxes below are read from the control after SourceFile is set, so they
                ' describe the newly chosen file.
                FrontierActorControl1.SourceFile = OpenFileDialog1.FileName
                Dim path As String = OpenFileDialog1.FileName
                Dim fileInfo As New FileInfo(path)

                ApplyAutoIdleByFile(path)

                Me.TextBox4.Text = FormatFileSize(fileInfo.Length)
                Me.TextBox2.Text = FrontierActorControl1.CharacterName
                Me.TextBox1.Text = FrontierActorControl1.CharacterDescription
                Me.TextBox3.Text = FrontierActorControl1.CharacterVersion
                Me.TextBox6.Text = FrontierActorControl1.PixelHeight
                Me.TextBox7.Text = FrontierActorControl1.PixelWidth
                ' --- Gender handling ---------------------------------------
                ' Values:
                '   1 = female
                '   2 = male
                '   3 = not telling
                If TextBox8.Text.Contains("3") Then
                    TextBox8.Text = "Not telling"
                End If


                If TextBox8.Text.Contains("1") Then
                    TextBox8.Text = "Female"
                End If
                If TextBox8.Text.Contains("2") Then
                    TextBox8.Text = "Male"
                End If


                ' --- Version handling --------------------------------------
                ' Accept 1 or 2
                If TextBox3.Text.Contains("2") Then
                    TextBox3.Text = "2"
                End If

                If TextBox3.Text.Contains("1") Then
                    TextBox3.Text = "1"
                End If
                Me.TextBox5.Text = FrontierActorControl1.CharacterAnimationCount.ToString
                ' Populate actions combo based on defaultactions.h (with fallback name), using Id/Text pairs
                RefreshActionCombo(path)

            Catch ex As Exception
                MessageBox.Show(Me, "Error loading ACT file:" & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub RefreshActionCombo(actPath As String)
        ' Load action names map (defaultactions.h in app folder or next to ACT)
        _actionNameById = LoadDefaultActionsMap(actPath)

        ' With no engine the combo is emptied, but the name map loaded above is still kept.
        If FrontierActorControl1.Engine Is Nothing Then
            ActionComboBox.Items.Clear()
            Exit Sub
        End If

        ' Get available action ids, sorted ascending
        Dim ids() As Integer = FrontierActorControl1.Engine.GetActions()
        Array.Sort(ids)

        ' EndUpdate sits in Finally so the combo redraws again even if adding an item throws.
        ActionComboBox.BeginUpdate()
        Try
            ActionComboBox.Items.Clear()
            For Each id In ids
                ActionComboBox.Items.Add(New ActionItem(GetDisplayNameForId(id), id))
            Next
            ' Ids are sorted ascending, so the lowest id ends up selected.
            If ActionComboBox.Items.Count > 0 Then
                ActionComboBox.SelectedIndex = 0
            End If
        Finally
            ActionComboBox.EndUpdate()
        End Try
    End Sub

    ' Build display text like: actionSleep (14)
    Private Function GetDisplayNameForId(id As Integer) As String
        Dim name As String = Nothing
        ' Example: id 14 with name actionSleep gives "actionSleep (14)"; an id absent from the map
        ' gives "actionUnknown (14)".
        If _actionNameById IsNot Nothing AndAlso _actionNameById.TryGetValue(id, name) Then
            Return name & " (" & id & ")"
        Else
            Return "actionUnknown (" & id & ")"
        End If
    End Function

    ' --- Load defines as Dictionary(Of Integer, String). Look in app base and next to ACT file.
    Private Shared Function LoadDefaultActionsMap(actPath As String) As Dictionary(Of Integer, String)
        Dim map As New Dictionary(Of Integer, String)()

        Dim candidates As New List(Of String)()
        ' The program folder is tried first, so its file wins over one next to the actor file.
        candidates.Add(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "defaultactions.h"))
        candidates.Add(IO.Path.Combine(IO.Path.GetDirectoryName(actPath), "defaultactions.h"))

        Dim filePath As String = Nothing
        For Each c In candidates
            If IO.File.Exists(c) Then
                filePath = c
                Exit For
            End If
        Next

        If String.IsNullOrEmpty(filePath) Then
            Return map ' empty dictionary
        End If

        ' Match lines like:  #define actionSleep 185
        '  also:             #define actionSleep ((type) 185)
        Dim rx As New Regex("^\s*#define\s+(?<name>[A-Za-z_]\w*)\s+(?:\(\(\s*\w+\s*\)\s*)?(?<id>\d+)\s*\)?\s*(?://.*)?$",
                        RegexOptions.IgnoreCase Or RegexOptions.CultureInvariant Or RegexOptions.Compiled)

        For Each raw In IO.File.ReadAllLines(filePath)
            Dim line = raw.Trim()
            If line.Length = 0 OrElse line.StartsWith("//") Then Continue For

            Dim m = rx.Match(line)
            If m.Success Then
                Dim nm = m.Groups("name").Value
                Dim idVal As Integer
                ' Digit runs too large for Integer fail TryParse, and that line is skipped.
                If Integer.TryParse(m.Groups("id").Value, idVal) Then
                    ' When two names share an id, the first one in the file is kept.
                    If Not map.ContainsKey(idVal) Then
                        map.Add(idVal, nm)
                    End If
                End If
            End If
        Next

        Return map
    End Function


    ' --- Play the selected action ------------
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If ActionComboBox.SelectedItem Is Nothing Then
            MessageBox.Show(Me, "Select an action first.")
            Exit Sub
        End If

        Dim ai = TryCast(ActionComboBox.SelectedItem, ActionItem)
        If ai Is Nothing Then
            MessageBox.Show(Me, "Select a valid action.")
            Exit Sub
        End If

        ' Restart the action if reselected:
        ' Stop current playback so PlayAction can start cleanly.
        Try
            FrontierActorControl1.StopPlayback()
        Catch
            ' ignore, control may handle stop internally
        End Try

        ' Now play the (possibly same) action id.
        Try
            FrontierActorControl1.PlayAction(ai.Id)
        Catch ex As Exception
            MessageBox.Show(Me, "Could not play action:" & Environment.NewLine & ex.Message)
        End Try

    End Sub


    Private Sub ActionComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ActionComboBox.SelectedIndexChanged
    End Sub

    Private Sub FrontierPodiumControl1_Load(sender As Object, e As EventArgs) Handles FrontierPodiumControl1.Load

    End Sub

    ''' <summary>
    ''' Clicking the podium closes this form.
    ''' </summary>
    Private Sub FrontierPodiumControl1_Click(sender As Object, e As EventArgs) Handles FrontierPodiumControl1.Click
        Me.Close()
    End Sub

    Private Shared Function FormatFileSize(bytes As Long) As String
        ' Convert bytes to double for fractional calculation
        Dim kb As Double = bytes / 1024.0

        ' If size is 1025 KB or more, switch to MB
        If kb >= 1025 Then
            Dim mb As Double = bytes / (1024.0 * 1024.0)
            Return mb.ToString("0.00") & " MB"
        Else
            ' Round to nearest KB
            kb = Math.Round(kb)
            Return kb.ToString("0") & " KB"
        End If
    End Function


    Private Sub FrontierActorControl1_Click(sender As Object, e As EventArgs) Handles FrontierActorControl1.Click

        ' Clicking the actor plays action 5, and any error from it is swallowed.
        Try : FrontierActorControl1.PlayAction(5) : Catch : End Try ' a prop may have no action 5

    End Sub

End Class
