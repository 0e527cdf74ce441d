''' <summary>
''' Turns script text into ScriptCommand objects and plays them through a ScriptEngine on a given
''' ActorStage, and can later stop or hide what the last run showed. Run hands the whole text to
''' ScriptParser. RunHybrid instead checks each line's prefix: screen-level lines get command
''' objects built here, Agent_ lines are bound to the agent form, and all other lines go to
''' ScriptParser, before everything is loaded into one new engine. Both runs keep the stage, and
''' RunHybrid also the agent form, in instance fields for Stop and HideAll. They also store them in
''' shared fields, so HideAllCurrent can reach them without an instance.
''' </summary>
Public Class ScriptRunner
    Private _agentForm As Form3Agent
    Private _stage As ActorStage
    Private _engine As ScriptEngine
    Shared _backgroundWindow As BackgroundWindow

    ''' <summary>
    ''' Shared across all ScriptRunner instances, so they hold the latest run's targets. Run updates
    ''' only CurrentStage and leaves CurrentAgentForm as an earlier RunHybrid set it.
    ''' </summary>
    Public Shared CurrentStage As ActorStage
    Public Shared CurrentAgentForm As Form3Agent

    Public ReadOnly Property IsPlayingBack As Boolean
        Get
            Return _engine IsNot Nothing AndAlso _engine.IsPlaying
        End Get
    End Property
    Public ReadOnly Property Stage As ActorStage
        Get
            Return _stage
        End Get
    End Property
    Public ReadOnly Property AgentForm As Form3Agent
        Get
            Return _agentForm
        End Get
    End Property
    Public Sub Run(stage As ActorStage,
                   scriptText As String)

        If stage Is Nothing Then
            Throw New ArgumentNullException(NameOf(stage))
        End If



        _stage = stage
        CurrentStage = stage

        'Hide everything before starting
        stage.HideAllNoRecord()


        Dim parser As New ScriptParser()
        ' The whole text is parsed in one call, and Load must come before Play.
        Dim commands = parser.Parse(scriptText)

        _engine = New ScriptEngine(stage)

        _engine.Load(commands)
        _engine.Play()
    End Sub

    Public Sub RunHybrid(stage As ActorStage,
                     agentForm As Form3Agent,
                     scriptText As String)

        If stage Is Nothing Then
            Throw New ArgumentNullException(NameOf(stage))
        End If

        _stage = stage
        _agentForm = agentForm

        CurrentStage = stage
        CurrentAgentForm = agentForm

        'Hide everything before starting
        stage.HideAllNoRecord()
        If agentForm IsNot Nothing AndAlso Not agentForm.IsDisposed Then
            agentForm.HideAllAgentsNoRecord()
        End If


        Dim parser As New ScriptParser()
        Dim allCommands As New List(Of ScriptCommand)

        ' For empty or whitespace text, the stage and agents are already hidden, but no engine is
        ' built and any earlier engine is left as it is.
        If Not String.IsNullOrWhiteSpace(scriptText) Then
            ' Putting vbCrLf first means Windows line ends leave no stray CR. Lines of only spaces
            ' survive RemoveEmptyEntries and are skipped after Trim.
            Dim lines() As String = scriptText.Split(New String() {vbCrLf, vbLf},
                                                 StringSplitOptions.RemoveEmptyEntries)

            For Each rawLine In lines
                Dim line = rawLine.Trim()
                If line.Length = 0 Then
                    Continue For
                End If

                'Screen-wide commands
                If line.StartsWith("Background.", StringComparison.OrdinalIgnoreCase) Then
                    ' Prefixes are tested top to bottom, ignoring case, and the first match wins.
                    ' An unknown Background. form throws here, which ends the whole run before any
                    ' engine is replaced.
                    allCommands.Add(ParseBackgroundCommand(line))
                    'screen wide effects
                ElseIf line.StartsWith("SoundEffect.Play(", StringComparison.OrdinalIgnoreCase) Then
                    allCommands.Add(ParseSoundEffectCommand(line))
                ElseIf line.StartsWith("ScreenEffect.Tint(", StringComparison.OrdinalIgnoreCase) Then
                    allCommands.Add(ParseScreenTintCommand(line))
                ElseIf line.StartsWith("ScreenEffect.ClearTint()", StringComparison.OrdinalIgnoreCase) Then
                    ' This is a StartsWith test, so any text after "ClearTint()" on the line is
                    ' ignored.
                    allCommands.Add(New ScreenTintCommand() With {.ClearOnly = True})
                ElseIf line.StartsWith("SELNENEX.", StringComparison.OrdinalIgnoreCase) Then
                    allCommands.Add(New SelnenexCommand() With {.Line = line})
                ElseIf line.StartsWith("Agent_", StringComparison.OrdinalIgnoreCase) Then

                    ' The command keeps the agent form passed to this run, which may be Nothing.
                    allCommands.Add(New AgentLineCommand(line, agentForm))

                    'Local actor commands
                ElseIf line.StartsWith("Actor_", StringComparison.OrdinalIgnoreCase) Then
                    ' "Actor_Play(x)" becomes "Play(x)" for the parser. Prop_ lines, like the
                    ' fallback branch, go to the parser unchanged.
                    Dim tail = line.Substring("Actor_".Length).TrimStart()

                    allCommands.AddRange(parser.Parse(tail))

                ElseIf line.StartsWith("Prop_", StringComparison.OrdinalIgnoreCase) Then
                    allCommands.AddRange(parser.Parse(line))

                Else

                    allCommands.AddRange(parser.Parse(line))
                End If
            Next

            ' One engine plays screen, agent and actor commands in script order. A run still
            ' playing is stopped first.
            If _engine IsNot Nothing Then _engine.Stop()
            _engine = New ScriptEngine(stage)
            _engine.Load(allCommands)
            _engine.Play()


        End If

    End Sub
    Private Shared Function ParseScreenTintCommand(line As String) As ScreenTintCommand
        ' Extract inside ( )
        Dim args As String = line.Substring(line.IndexOf("("c) + 1)
        args = args.Substring(0, args.LastIndexOf(")"c))

        ' Split always returns at least one element, so the color always comes from parts(0). An
        ' empty Tint() gives an empty ColorText.
        Dim parts() As String = args.Split(","c)

        ' Defaults
        Dim colorText As String = """Red"""
        Dim alpha As Integer = 120
        Dim duration As Integer = 0

        'get the full values
        If parts.Length >= 1 Then colorText = parts(0).Trim()
        ' An alpha that is not a number keeps the default: "Tint(Red, abc)" gives 120.
        ' "Tint(Blue, 80, 2000)" gives 80 and 2000.
        Dim parsedAlpha As Integer
        If parts.Length >= 2 AndAlso Integer.TryParse(parts(1).Trim(), parsedAlpha) Then alpha = parsedAlpha
        ' A failed TryParse sets duration to 0 through its ByRef argument, so a bad third argument
        ' means no auto-clear.
        If parts.Length >= 3 Then Integer.TryParse(parts(2).Trim(), duration)

        ' Strip quotes from first argument
        colorText = colorText.Trim(""""c)

        Return New ScreenTintCommand() With {
        .ColorText = colorText,
        .Alpha = alpha,
        .DurationMs = duration
                                        }
    End Function
    ''' <summary>
    ''' Each step has its own Try, so a failure stopping the engine still lets the agents stop. This
    ''' acts only on this instance's engine and form.
    ''' </summary>
    Public Sub [Stop]()
        Try
            If _engine IsNot Nothing Then
                _engine.Stop()
            End If
        Catch
        End Try
        Try
            If _agentForm IsNot Nothing AndAlso Not _agentForm.IsDisposed Then
                _agentForm.StopAllAgentsNoRecord()
            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Works from this instance's fields, while HideAllCurrent does the same through the shared
    ''' fields of the latest run.
    ''' </summary>
    Public Sub HideAll()
        Try
            If _stage IsNot Nothing Then
                _stage.HideAllNoRecord()
            End If
        Catch
        End Try

        Try
            If _agentForm IsNot Nothing AndAlso Not _agentForm.IsDisposed Then
                _agentForm.HideAllAgentsNoRecord()
            End If
        Catch
        End Try

    End Sub

    Public Shared Sub HideAllCurrent()
        Try

            If CurrentStage IsNot Nothing Then
                CurrentStage.HideAllNoRecord()
            End If
        Catch
        End Try
        Try
            If CurrentAgentForm IsNot Nothing AndAlso Not CurrentAgentForm.IsDisposed Then
                CurrentAgentForm.HideAllAgentsNoRecord()
            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Color and Image accept any argument text through ExtractSingleStringArg. Clear must equal
    ''' "Background.Clear()" apart from case, so "Background.Clear( )" throws.
    ''' </summary>
    Private Shared Function ParseBackgroundCommand(line As String) As BackgroundCommand

        Dim trimmed As String = line.Trim()
        Dim cmd As BackgroundCommand

        If trimmed.StartsWith("Background.Color(", StringComparison.OrdinalIgnoreCase) Then

            cmd = New BackgroundCommand() With {.CommandType = "color", .Value = ExtractSingleStringArg(trimmed)}


        ElseIf trimmed.StartsWith("Background.Image(", StringComparison.OrdinalIgnoreCase) Then

            cmd = New BackgroundCommand() With {.CommandType = "image", .Value = ExtractSingleStringArg(trimmed)}

        ElseIf trimmed.Equals("Background.Clear()", StringComparison.OrdinalIgnoreCase) Then

            cmd = New BackgroundCommand() With {.CommandType = "clear", .Value = ""}


        Else
            Throw New Exception("Unknown background command: " & line)

        End If

        Return cmd

    End Function
    Private Shared Function ExtractSingleStringArg(line As String) As String
        ' Find first "(" and last ")"
        Dim open As Integer = line.IndexOf("("c)
        Dim close As Integer = line.LastIndexOf(")"c)
        ' Missing or reversed parentheses return an empty string instead of throwing.
        If open < 0 OrElse close <= open Then Return ""

        Dim inner As String = line.Substring(open + 1, close - open - 1).Trim()

        ' Strip quotes if present
        If inner.Length >= 2 AndAlso inner.StartsWith("""") AndAlso inner.EndsWith("""") Then
            ' Quotes are removed only when both ends have one. For example, Image("a ""b"" c")
            ' gives a "b" c.
            inner = inner.Substring(1, inner.Length - 2)
            ' Also allow doubled quotes inside
            inner = inner.Replace("""""", """")
        End If

        Return inner
    End Function

    Private Shared Function ParseSoundEffectCommand(line As String) As SoundEffectCommand
        ' The path follows the same quote rules, so Play("ding.wav") gives ding.wav.
        Return New SoundEffectCommand() With {.FilePath = ExtractSingleStringArg(line)}
    End Function

End Class
