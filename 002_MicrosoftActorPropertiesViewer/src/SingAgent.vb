''' <summary>
''' Builds speech strings that make the active agent sing, from either ten rows of syllable, note,
''' octave and speed controls or clicks on on-screen piano keys. Each note becomes a syllable
''' prefixed with Pit and Spd tags, with the pitch taken from GetPitch. The pieces are wrapped in a
''' Monotone Chr tag and a Map tag whose second value is the plain text. The row path speaks at once
''' and also records a script line through Form3Agent. The piano path collects notes in PianoItems
''' and rewrites OutputTextbox after each click, which the Test and Add-to-Script buttons then use.
''' </summary>
Public Class SingAgent

    ''' <summary>
    ''' Base pitch for each note at octave 1; GetPitch multiplies it by the clamped octave, so A at
    ''' octave 3 gives 55 * 3 = 165. Lookups are case-sensitive, so the combo items and piano key
    ''' strings must match these keys exactly.
    ''' </summary>
    Private NotePitches As New Dictionary(Of String, Integer) From {
        {"G#", 52}, {"A", 55}, {"A#", 58}, {"B", 62},
        {"C", 65}, {"C#", 69}, {"D", 73}, {"D#", 78},
        {"E", 82}, {"F", 87}, {"F#", 92}, {"G", 98}
    }
    ''' <summary>
    ''' Piano notes in click order; RefreshPianoOutput rebuilds the whole output from this list
    ''' after every addition.
    ''' </summary>
    Private PianoItems As New List(Of PianoNoteItem)

    Private Structure PianoNoteItem
        Public Syllable As String
        Public Note As String
        Public Octave As Integer
        Public Speed As Integer
    End Structure

    Private Sub SingAgent_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetupComboBoxes()
        SetupPianoKeys()
    End Sub

    ''' <summary>
    ''' Row i of the grid is TextBox i with ComboBox i (note), ComboBox i+10 (octave) and ComboBox
    ''' i+20 (speed); BuildSingMap reads the rows with the same numbering. Any control missing from
    ''' a row is skipped.
    ''' </summary>
    Private Sub SetupComboBoxes()
        Dim notes As String() = {"G#", "A", "A#", "B", "C", "C#", "D", "D#", "E", "F", "F#", "G"}
        Dim octaves As String() = {"1", "2", "3"}
        Dim speeds As String() = {"80", "90", "100", "110", "120", "130", "140", "150", "160", "170", "180", "200"}

        For i As Integer = 1 To 10
            Dim noteCombo As ComboBox = GetControlRecursive(Of ComboBox)("ComboBox" & i.ToString())
            Dim octaveCombo As ComboBox = GetControlRecursive(Of ComboBox)("ComboBox" & (i + 10).ToString())
            Dim speedCombo As ComboBox = GetControlRecursive(Of ComboBox)("ComboBox" & (i + 20).ToString())

            If noteCombo IsNot Nothing Then
                noteCombo.Items.Clear()
                noteCombo.Items.AddRange(notes)
                noteCombo.DropDownStyle = ComboBoxStyle.DropDownList
                ' The defaults G#, 1 and 130 make an untouched row sing pitch 52 * 1 = 52 at speed
                ' 130.
                noteCombo.SelectedItem = "G#"
            End If

            If octaveCombo IsNot Nothing Then
                octaveCombo.Items.Clear()
                octaveCombo.Items.AddRange(octaves)
                octaveCombo.DropDownStyle = ComboBoxStyle.DropDownList
                octaveCombo.SelectedItem = "1"
            End If

            If speedCombo IsNot Nothing Then
                speedCombo.Items.Clear()
                speedCombo.Items.AddRange(speeds)
                speedCombo.DropDownStyle = ComboBoxStyle.DropDownList
                speedCombo.SelectedItem = "130"
            End If
        Next
    End Sub

    Private Sub SetupPianoKeys()
        ' Each lambda captures its own note string. Piano notes ignore the row combos and always
        ' use octave 1 and speed 130, set in AddPianoNote.
        AddHandler KeyC.Click, Sub() AddPianoNote("C")
        AddHandler KeyCSharp.Click, Sub() AddPianoNote("C#")
        AddHandler KeyD.Click, Sub() AddPianoNote("D")
        AddHandler KeyDSharp.Click, Sub() AddPianoNote("D#")
        AddHandler KeyE.Click, Sub() AddPianoNote("E")
        AddHandler KeyF.Click, Sub() AddPianoNote("F")
        AddHandler KeyFSharp.Click, Sub() AddPianoNote("F#")
        AddHandler KeyG.Click, Sub() AddPianoNote("G")
        AddHandler KeyGSharp.Click, Sub() AddPianoNote("G#")
        AddHandler KeyA.Click, Sub() AddPianoNote("A")
        AddHandler KeyB.Click, Sub() AddPianoNote("B")
    End Sub

    Private Sub AddPianoNote(ByVal note As String)
        Dim syllable As String = "la"
        Dim syllableBox As TextBox = GetControlRecursive(Of TextBox)("LaTextbox")
        ' A blank or whitespace-only LaTextbox falls back to the syllable "la".
        If syllableBox IsNot Nothing AndAlso syllableBox.Text.Trim() <> "" Then
            syllable = syllableBox.Text.Trim()
        End If

        Dim pianoNote As New PianoNoteItem()
        pianoNote.Syllable = syllable
        pianoNote.Note = note
        pianoNote.Octave = 1
        pianoNote.Speed = 130

        PianoItems.Add(pianoNote)
        RefreshPianoOutput()
    End Sub

    Private Sub RefreshPianoOutput()
        Dim pitPieces As New List(Of String)
        Dim syllables As New List(Of String)

        For Each item As PianoNoteItem In PianoItems
            Dim pitch As Integer = GetPitch(item.Note, item.Octave)
            ' For example, C with "la" gives \Pit=65\\Spd=130\la. The pieces are joined with
            ' spaces for the sung half of the Map, and the bare syllables form the second half.
            pitPieces.Add("\Pit=" & pitch.ToString() & "\\Spd=" & item.Speed.ToString() & "\" & item.Syllable)
            syllables.Add(item.Syllable)
        Next

        ' With no piano notes the output is cleared rather than left holding an empty Map tag.
        If pitPieces.Count = 0 Then
            OutputTextbox.Text = ""
            Return
        End If

        ' Both parts sit inside quoted Map values, so their quotes are doubled.
        OutputTextbox.Text = "\Chr=""Monotone""\\Map=""" &
                             EscapeQuotes(String.Join(" ", pitPieces.ToArray())) &
                             """=""" &
                             EscapeQuotes(String.Join(" ", syllables.ToArray())) &
                             """\"
    End Sub

    Private Sub btnSingLine_Click(sender As Object, e As EventArgs) Handles btnSingLine.Click
        Dim agentForm As Form3Agent = Form3Agent.Instance

        ' GetActiveAgent is checked before any work, so nothing is built or recorded without an
        ' agent.
        If agentForm Is Nothing OrElse agentForm.GetActiveAgent() Is Nothing Then
            MessageBox.Show("Please select/show an agent first.")
            Return
        End If

        Dim singTextBlock As String = BuildSingMap()
        ' BuildSingMap returns an empty string when every row's syllable is blank.
        If String.IsNullOrWhiteSpace(singTextBlock) Then
            MessageBox.Show("Please enter at least one syllable.")
            Return
        End If

        Dim targetAgent As AgentObjects.IAgentCtlCharacterEx = agentForm.GetActiveAgent()

        Try
            ' The whole block goes inside Speak("..."), so its quotes are doubled once more for
            ' the script line. The agent itself receives the block without this extra escaping.
            Dim scriptLine As String = agentForm.MakeAgentLine(
            "Speak(""" & EscapeQuotes(singTextBlock) & """)"
        )
            AgentScriptState.Remember(scriptLine)

            agentForm.AppendAgentLineToScript(scriptLine)
            ' The line is recorded before speaking, so a failure in Speak or the wait still leaves
            ' the script line in place; the error is only shown in a message box.
            Dim reqObj As Object = targetAgent.Speak(singTextBlock, Nothing)
            agentForm.WaitForAgentRequestPublic(reqObj)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Function BuildSingMap() As String
        Dim pitPieces As New List(Of String)
        For i As Integer = 1 To 10
            Dim syllableTextBox As TextBox =
            GetControlRecursive(Of TextBox)("TextBox" & i.ToString())

            Dim noteCombo As ComboBox =
            GetControlRecursive(Of ComboBox)("ComboBox" & i.ToString())

            Dim octaveCombo As ComboBox =
            GetControlRecursive(Of ComboBox)("ComboBox" & (i + 10).ToString())

            Dim speedCombo As ComboBox =
            GetControlRecursive(Of ComboBox)("ComboBox" & (i + 20).ToString())

            ' A row counts only if all four controls exist and its trimmed syllable is non-empty;
            ' other rows add nothing.
            If syllableTextBox IsNot Nothing AndAlso
           noteCombo IsNot Nothing AndAlso
           octaveCombo IsNot Nothing AndAlso
           speedCombo IsNot Nothing Then

                Dim syllable As String = syllableTextBox.Text.Trim()
                If syllable = "" Then
                    Continue For
                End If

                Dim noteName As String = noteCombo.Text.Trim()
                Dim octave As Integer = 1
                Dim speed As Integer = 130

                ' If parsing fails, TryParse stores 0 rather than keeping the default. An octave
                ' of 0 is then clamped to 1 by GetPitch, while the speed stays 0.
                Integer.TryParse(octaveCombo.Text.Trim(), octave)
                Integer.TryParse(speedCombo.Text.Trim(), speed)

                Dim pitch As Integer = GetPitch(noteName, octave)

                pitPieces.Add(
                "\Pit=" & pitch.ToString() & "\" &
                "\Spd=" & speed.ToString() & "\" &
                syllable
            )
            End If
        Next

        If pitPieces.Count = 0 Then
            Return ""
        End If

        ' An empty BalloonTextbox falls back to the row syllables joined with spaces.
        Dim balloonText As String = ""
        Dim balloonBox As TextBox =
        GetControlRecursive(Of TextBox)("BalloonTextbox")

        If balloonBox IsNot Nothing Then
            balloonText = balloonBox.Text.Trim()
        End If

        If balloonText = "" Then
            balloonText = BuildBalloonFromSyllables()
        End If

        ' The sung and balloon texts sit inside quoted Map values, so their quotes are doubled.
        Return "\Chr=""Monotone""\" &
           "\Map=""" & EscapeQuotes(String.Join(" ", pitPieces.ToArray())) & """=""" & EscapeQuotes(balloonText) & """\"
    End Function

    ''' <summary>
    ''' Collects every non-blank TextBox1 to TextBox10 in order, without checking that the row's
    ''' combos exist.
    ''' </summary>
    Private Function BuildBalloonFromSyllables() As String
        Dim words As New List(Of String)

        For i As Integer = 1 To 10
            Dim syllableTextBox As TextBox =
            GetControlRecursive(Of TextBox)("TextBox" & i.ToString())

            If syllableTextBox IsNot Nothing Then
                Dim syllableText As String = syllableTextBox.Text.Trim()
                If syllableText <> "" Then
                    words.Add(syllableText)
                End If
            End If
        Next

        Return String.Join(" ", words.ToArray())
    End Function

    Private Sub TestBtn_Click(sender As Object, e As EventArgs) Handles TestBtn.Click
        ' Speaks OutputTextbox exactly as shown, including any hand edits, and records nothing in
        ' the script.
        If String.IsNullOrWhiteSpace(OutputTextbox.Text) Then Return

        Dim agentForm As Form3Agent = Form3Agent.Instance

        If agentForm Is Nothing OrElse agentForm.GetActiveAgent() Is Nothing Then
            MessageBox.Show("Please select/show an agent first.")
            Return
        End If

        Try
            Dim reqObj As Object = agentForm.GetActiveAgent().Speak(OutputTextbox.Text, Nothing)
            agentForm.WaitForAgentRequestPublic(reqObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub AddToScriptBtn_Click(sender As Object, e As EventArgs) Handles AddToScriptBtn.Click
        If String.IsNullOrWhiteSpace(OutputTextbox.Text) Then Return

        Dim agentForm As Form3Agent = Form3Agent.Instance

        If agentForm Is Nothing OrElse agentForm.GetActiveAgent() Is Nothing Then
            MessageBox.Show("Please select/show an agent first.")
            Return
        End If

        ' Records the output as a Speak line with its quotes doubled, without making the agent
        ' speak it.
        Dim scriptLine As String = agentForm.MakeAgentLine(
        "Speak(""" & EscapeQuotes(OutputTextbox.Text) & """)"
    )
        AgentScriptState.Remember(scriptLine)
        agentForm.AppendAgentLineToScript(scriptLine)
    End Sub

    Private Sub OutputTextbox_TextChanged(sender As Object, e As EventArgs) Handles OutputTextbox.TextChanged
    End Sub

    ''' <summary>
    ''' Clamps the octave to 1 to 3 before multiplying, so octave 5 on E gives 82 * 3 = 246.
    ''' </summary>
    Private Function GetPitch(ByVal note As String, ByVal octave As Integer) As Integer
        If Not NotePitches.ContainsKey(note) Then
            ' An unknown note name returns 52 with no octave scaling.
            Return 52
        End If

        If octave < 1 Then octave = 1
        If octave > 3 Then octave = 3

        Return NotePitches(note) * octave
    End Function

    Private Shared Function EscapeQuotes(ByVal s As String) As String
        If s Is Nothing Then Return ""
        ' Doubles each quote, so a"b becomes a""b; Nothing becomes an empty string.
        Return s.Replace("""", """""")
    End Function

    Private Function GetControlRecursive(Of T As Control)(ByVal controlName As String) As T
        Return FindControlRecursive(Of T)(Me, controlName)
    End Function

    ''' <summary>
    ''' Searches depth-first with a case-insensitive name match. The first control whose name
    ''' matches ends the search, even if it is not of type T, in which case TryCast returns Nothing.
    ''' </summary>
    Private Function FindControlRecursive(Of T As Control)(ByVal parent As Control, ByVal controlName As String) As T
        For Each ctrl As Control In parent.Controls
            If ctrl.Name.Equals(controlName, StringComparison.OrdinalIgnoreCase) Then
                Return TryCast(ctrl, T)
            End If
            If ctrl.HasChildren Then
                Dim found As T = FindControlRecursive(Of T)(ctrl, controlName)
                If found IsNot Nothing Then Return found
            End If
        Next
        Return Nothing
    End Function

End Class
