''' <summary>
''' "Main (Agent)": loads Microsoft Agent characters from CHARS (or any file), acts on the active one,
''' records its Agent_&lt;Name&gt; lines while Record is on, and runs Agent_ script lines.
''' </summary>
Public Class Form3Agent

    ' Agent_Name.Verb(args) or Agent_Name.Property = value; the Agent_ prefix is optional.
    Private Shared ReadOnly RxAgentLine As New Regex(
        "^\s*(?:Agent_)?(?<a>\w+)\.(?<m>\w+)\s*(?:\((?<args>.*)\)|=(?<args>.*))\s*$",
        RegexOptions.IgnoreCase Or RegexOptions.CultureInvariant)

    Private Shared _instance As Form3Agent
    Private ReadOnly _agent As New AgentObjects.Agent() With {.Connected = True}

    Public Property ScriptUI As ScriptForm

    Public Shared ReadOnly Property Instance As Form3Agent
        Get
            Return _instance
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        _instance = Me
    End Sub

    Private Sub Form3Agent_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each f In CharFiles()
            CharsListBox.Items.Add(Path.GetFileName(f))
        Next
    End Sub

    Private Shared Function CharsDir() As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CHARS")
    End Function

    ''' <summary>
    ''' The .acs/.acf files in CHARS beside the exe, matched without regard to case.
    ''' </summary>
    Private Shared Function CharFiles() As String()
        If Not Directory.Exists(CharsDir()) Then Return New String() {}
        Return Directory.GetFiles(CharsDir()).Where(Function(f) {".acs", ".acf"}.Contains(Path.GetExtension(f).ToLowerInvariant())).OrderBy(Function(f) f).ToArray()
    End Function

    ''' <summary>
    ''' Loads a character under its file name (GENIE.acs becomes GENIE) and makes it the active one.
    ''' </summary>
    Private Function LoadAgent(filePath As String) As String
        Dim id As String = Path.GetFileNameWithoutExtension(filePath)
        If Not AgentComboBox.Items.Contains(id) Then
            _agent.Characters.Load(id, filePath)
            AgentComboBox.Items.Add(id)
        End If
        AgentComboBox.SelectedItem = id
        Return id
    End Function

    ''' <summary>
    ''' The loaded agent of that name, else the one loaded from CHARS; "" when there is neither.
    ''' </summary>
    Private Function EnsureAgent(name As String) As String
        For Each id As String In AgentComboBox.Items
            If String.Equals(id, name, StringComparison.OrdinalIgnoreCase) Then
                AgentComboBox.SelectedItem = id
                Return id
            End If
        Next
        Dim file = CharFiles().FirstOrDefault(Function(f) String.Equals(Path.GetFileNameWithoutExtension(f), name, StringComparison.OrdinalIgnoreCase))
        If file Is Nothing Then Return ""
        Return LoadAgent(file)
    End Function

    Public Function GetActiveAgentId() As String
        Return If(CStr(AgentComboBox.SelectedItem), "")
    End Function

    Public Function GetActiveAgent() As AgentObjects.IAgentCtlCharacterEx
        If GetActiveAgentId() = "" Then Return Nothing
        Return _agent.Characters(GetActiveAgentId())
    End Function

    Public Function GetSelectedAgentScriptName() As String
        Return "Agent_" & If(GetActiveAgentId() = "", "AGENT", GetActiveAgentId())
    End Function

    Public Function MakeAgentLine(command As String) As String
        Return GetSelectedAgentScriptName() & "." & command
    End Function

    ''' <summary>
    ''' Writes a line to the Script window, as the agent tool windows' Add to Script buttons do.
    ''' </summary>
    Public Sub AppendAgentLineToScript(line As String)
        If ScriptUI IsNot Nothing Then ScriptUI.AppendLine(line)
    End Sub

    Public Sub InsertAgentLineAtTop(line As String)
        If ScriptUI IsNot Nothing Then ScriptUI.TextBox1.Text = line & Environment.NewLine & ScriptUI.TextBox1.Text
    End Sub

    ' Main (Agent)'s own acts and Character Size are written only while the Script window's Record box is
    ' checked and no script plays.
    Private Sub Record(command As String)
        Dim stage = ScriptRunner.CurrentStage
        If ScriptUI IsNot Nothing AndAlso ScriptUI.RecordEnabled AndAlso (stage Is Nothing OrElse stage.ShouldRecord Is Nothing OrElse stage.IsRecording()) Then AppendAgentLineToScript(MakeAgentLine(command))
    End Sub

    Public Function GetAgentCurrentSizePercent() As Integer
        Dim a = GetActiveAgent()
        If a Is Nothing Then Return 100
        Return CInt(a.Height * 100 / a.OriginalHeight)
    End Function

    Public Sub ApplyAgentSize(percent As Integer)
        SetSize(GetActiveAgent(), percent)
    End Sub

    Private Shared Sub SetSize(a As AgentObjects.IAgentCtlCharacterEx, percent As Integer)
        a.Width = a.OriginalWidth * percent \ 100
        a.Height = a.OriginalHeight * percent \ 100
    End Sub

    Public Sub RecordAgentSize(percent As Integer)
        Record("SetSize(" & percent & ")")
    End Sub

    Public Sub WaitForAgentRequestPublic(request As Object)
        AgentScriptState.WaitForRequestGeneric(request)
    End Sub

    ''' <summary>
    ''' Runs one agent line, e.g. Agent_GENIE.Play("Wave") or GENIE.Speak("Hi", "hi.wav"), loading
    ''' the character from CHARS if needed, and waits until it ends. Returns False for a line whose
    ''' verb or character is no agent's, so callers can hand it to the actor parser.
    ''' </summary>
    Public Function TryExecuteScriptLineWait(line As String) As Boolean
        Dim m = RxAgentLine.Match(If(line, ""))
        If Not m.Success Then Return False
        Dim verb = m.Groups("m").Value.ToLowerInvariant()
        If Not {"show", "hide", "play", "speak", "setsize", "moveto", "ttsmodeid"}.Contains(verb) Then Return False
        Dim id = EnsureAgent(m.Groups("a").Value)
        If id = "" Then Return False

        Dim a = _agent.Characters(id)
        Dim p = ScriptParser.ParseArgs(m.Groups("args").Value).Select(AddressOf ScriptParser.Unquote).ToList()
        Dim req As Object = Nothing
        Select Case verb
            Case "show" : req = a.Show()
            Case "hide" : req = a.Hide()
            Case "play" : req = a.Play(p(0))
            Case "speak" : req = a.Speak(p(0), If(p.Count > 1, p(1), Nothing))
            Case "moveto" : req = a.MoveTo(CInt(p(0)), CInt(p(1)))
            Case "setsize" : SetSize(a, CInt(p(0)))
            Case "ttsmodeid" : a.TTSModeID = p(0)
        End Select
        WaitForAgentRequestPublic(req)
        Return True
    End Function

    Public Sub HideAllAgentsNoRecord()
        For Each id As String In AgentComboBox.Items
            _agent.Characters(id).StopAll()
            _agent.Characters(id).Hide()
        Next
    End Sub

    Public Sub StopAllAgentsNoRecord()
        For Each id As String In AgentComboBox.Items
            _agent.Characters(id).StopAll()
        Next
    End Sub

    Public Sub UnloadAllAgentsNoRecord()
        For Each id As String In AgentComboBox.Items
            _agent.Characters.Unload(id)
        Next
        AgentComboBox.Items.Clear()
        AnimationComboBox.Items.Clear()
    End Sub

    Private Sub AgentComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AgentComboBox.SelectedIndexChanged
        AnimationComboBox.Items.Clear()
        Dim a = GetActiveAgent()
        If a Is Nothing Then Exit Sub
        For Each animation In a.AnimationNames
            AnimationComboBox.Items.Add(animation)
        Next
        If AnimationComboBox.Items.Count > 0 Then AnimationComboBox.SelectedIndex = 0
    End Sub

    Private Function GetActiveAgentOrThrow() As AgentObjects.IAgentCtlCharacterEx
        Dim a = GetActiveAgent()
        If a Is Nothing Then Throw New Exception("Load an agent first.")
        Return a
    End Function

    Private Sub BtnLoad_Click(sender As Object, e As EventArgs) Handles BtnLoad.Click
        Try
            If CharsListBox.SelectedItem Is Nothing Then Throw New Exception("Select a character first.")
            LoadAgent(Path.Combine(CharsDir(), CStr(CharsListBox.SelectedItem)))
        Catch ex As Exception
            MessageBox.Show(Me, "Error loading character:" & Environment.NewLine & ex.Message)
        End Try
    End Sub

    Private Sub CharsListBox_DoubleClick(sender As Object, e As EventArgs) Handles CharsListBox.DoubleClick
        BtnLoad.PerformClick()
    End Sub

    Private Sub BtnOpen_Click(sender As Object, e As EventArgs) Handles BtnOpen.Click
        If OpenFileDialog1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Try
            LoadAgent(OpenFileDialog1.FileName)
        Catch ex As Exception
            MessageBox.Show(Me, "Error loading character:" & Environment.NewLine & ex.Message)
        End Try
    End Sub

    Private Sub btnShow_Click(sender As Object, e As EventArgs) Handles btnShow.Click
        Try
            GetActiveAgentOrThrow().Show()
            Record("Show()")
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Private Sub btnHide_Click(sender As Object, e As EventArgs) Handles btnHide.Click
        Try
            GetActiveAgentOrThrow().Hide()
            Record("Hide()")
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Private Sub BtnPlay_Click(sender As Object, e As EventArgs) Handles BtnPlay.Click
        Try
            Dim a = GetActiveAgentOrThrow()
            If AnimationComboBox.SelectedItem Is Nothing Then Throw New Exception("Select an animation first.")
            Dim animation As String = CStr(AnimationComboBox.SelectedItem)
            a.Play(animation)
            Record("Play(" & Form3.Quote(animation) & ")")
        Catch ex As Exception
            MessageBox.Show(Me, "Could not play animation:" & Environment.NewLine & ex.Message)
        End Try
    End Sub

    Private Sub BtnSpeak_Click(sender As Object, e As EventArgs) Handles BtnSpeak.Click
        Try
            Dim a = GetActiveAgentOrThrow()
            If String.IsNullOrEmpty(TextBox2.Text) Then Throw New Exception("Type the text to speak first.")
            a.Speak(TextBox2.Text, Nothing)
            Record("Speak(" & Form3.Quote(TextBox2.Text) & ")")
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Stops every request of the active agent; nothing is recorded.
    ''' </summary>
    Private Sub BtnStop_Click(sender As Object, e As EventArgs) Handles BtnStop.Click
        Dim a = GetActiveAgent()
        If a IsNot Nothing Then a.StopAll()
    End Sub

    ''' <summary>
    ''' The agents' windows belong to this form, so they go with it.
    ''' </summary>
    Private Sub Form3Agent_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        UnloadAllAgentsNoRecord()
    End Sub

End Class
