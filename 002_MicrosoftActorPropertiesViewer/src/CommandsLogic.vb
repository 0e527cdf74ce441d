' Script commands that an engine runs against an actor stage. Each subclass holds its parsed
' arguments and implements Start, which resolves the aliased actor window through the stage and
' then either finishes at once or hands the engine a wait. In each command here, Start returns
' False right after such a wait call and True otherwise; AgentLineCommand waits inside the agent
' form instead. Show and MoveTo both go through the engine's spawn-move calls, so they share any
' pending spawn position.
Imports System.Windows.Forms
Imports System.IO
Imports FrontierUtopia

Public MustInherit Class ScriptCommand
    Public Property AliasName As String
    Public MustOverride Function Start(stage As ActorStage, engine As ScriptEngine) As Boolean
    Protected Sub New()
    End Sub

End Class

''' <summary>
''' Records the alias-to-slot mapping through the stage and completes at once.
''' </summary>
Public Class BindSlotCommand
    Inherits ScriptCommand

    Public Property SlotId As Integer

    Public Overrides Function Start(stage As ActorStage, engine As ScriptEngine) As Boolean
        ' Bind only. Do not change visibility or play actions here.
        stage.BindAlias(AliasName, SlotId)
        Return True
    End Function
End Class

Public Class ShowActorCommand
    Inherits ScriptCommand
    Public Overrides Function Start(stage As ActorStage, engine As ScriptEngine) As Boolean

        ' show flow
        stage.EnsureActorLoaded(AliasName)
        Dim win As ActorSlotForm = stage.Resolve(AliasName)
        ' Runs before Show, so a pending spawn move is applied while a hidden window is still
        ' hidden.
        engine.ApplySpawnMoveIfAny(stage, AliasName)
        If Not win.Visible Then win.Show()

        ' Are we a UTOPIA agent?
        Dim src As String = ""
        ' If reading SourceFile throws, src stays empty, isAgent is False and the native Show path
        ' is taken.
        Try
            src = win.ActorControl.SourceFile
        Catch
        End Try

        Dim file As String = Path.GetFileName(src)
        ' Example: chars\bob.ani is an agent, but genie.ani in any folder or letter case is not,
        ' and neither is a .acs file.
        Dim isAgent As Boolean =
                src.EndsWith(".ani", StringComparison.OrdinalIgnoreCase) AndAlso
                Not String.Equals(file, "genie.ani", StringComparison.OrdinalIgnoreCase)

        If isAgent Then
            ' skip the Show animation and model for Utopia agents
            win.ActorControl.Visible = True
            Return True
        Else
            ' wait for the Show action, then start the native Show
            engine.WaitForAction(win.ActorControl, 32, False, 15000)
            win.ActorControl.ShowActor()
            Return False
        End If

    End Function
End Class

Public Class HideActorCommand
    Inherits ScriptCommand
    Public Overrides Function Start(stage As ActorStage, engine As ScriptEngine) As Boolean

        ' keep consistent hide protocol as show 
        Dim win As ActorSlotForm = stage.Resolve(AliasName)
        Dim src As String = ""

        Try : src = win.ActorControl.SourceFile : Catch : End Try
        Dim file As String = Path.GetFileName(src)
        Dim isAgent As Boolean = src.EndsWith(".ani", StringComparison.OrdinalIgnoreCase) AndAlso Not String.Equals(file, "genie.ani", StringComparison.OrdinalIgnoreCase)

        ' Uses the same agent test as ShowActorCommand. Agents are hidden by turning off the
        ' control alone, with no wait, while other actors wait on action 31 before HideActor runs.
        If isAgent Then
            win.ActorControl.Visible = False
            Return True
        Else
            engine.WaitForAction(win.ActorControl, 31, False, 15000)
            win.ActorControl.HideActor()
            Return False
        End If

    End Function
End Class

Public Class SpeakCommand
    Inherits ScriptCommand

    Public Property Text As String
    Public Property DurationMs As Integer = 5000

    Public Overrides Function Start(stage As ActorStage, engine As ScriptEngine) As Boolean
        ' ensure actor and make it visible
        stage.EnsureActorLoaded(AliasName)
        Dim win As ActorSlotForm = stage.Resolve(AliasName)
        If Not win.Visible Then win.Show()

        Try
            Try
                Dim dbgName As String = win.ActorControl.CharacterName
                If String.IsNullOrWhiteSpace(dbgName) Then
                End If
            Catch
                ' fall back silently if property isn't present
            End Try
        Catch
            ' no-op
        End Try

        ' start the speech, get the token once only
        Dim token As Integer = win.ActorControl.Speak(Text, DurationMs)

        ' Only this token ends the wait, so other speech finishing does not advance the
        ' script. The timeout is 12 s, or 2 s past DurationMs for longer speech.
        engine.WaitForSpeak(win.ActorControl, token, False, Math.Max(12000, DurationMs + 2000))
        ' Timeout example: a DurationMs of 5000 gives 12000 ms, and a DurationMs of 15000 gives
        ' 17000 ms.
        Return False
    End Function
End Class

Public Class PlayActionCommand
    Inherits ScriptCommand

    Public Property ActionId As Integer

    Public Overrides Function Start(stage As ActorStage, engine As ScriptEngine) As Boolean
        stage.EnsureActorLoaded(AliasName)
        Dim win As ActorSlotForm = stage.Resolve(AliasName)
        If Not win.Visible Then win.Show()

        ' Defaults to True when AutoIdleEnabled can't be read, so the wait then gets False as its
        ' third argument. As in ShowActorCommand, the wait is set up before PlayAction.
        Dim loop_to_idle As Boolean = True
        Try
            loop_to_idle = win.ActorControl.AutoIdleEnabled
        Catch : End Try

        engine.WaitForAction(win.ActorControl, ActionId, Not loop_to_idle, 15000)
        win.ActorControl.PlayAction(ActionId)
        Return False
    End Function
End Class

Public Class MoveToCommand
    Inherits ScriptCommand

    Public Property X As Integer
    Public Property Y As Integer
    Public Property DurationMs As Integer = 450

    Public Overrides Function Start(stage As ActorStage, engine As ScriptEngine) As Boolean
        Dim win As ActorSlotForm = stage.Resolve(AliasName)
        If Not win.Visible Then win.Show()

        ' first MoveTo only sets Location, no animation
        If engine.TryConsumeSpawnMove(stage, AliasName, X, Y) Then
            ' The engine consumed a pending spawn position as a plain placement, so nothing is
            ' left to wait for.
            Return True
        ElseIf engine.IsSpawnMoveAlreadyApplied(AliasName, X, Y) Then
            ' These coordinates were already applied as the spawn move, so no animation is
            ' started.
            Return True
        Else
            ' Any other target is animated over DurationMs, which the parser sets to 600 when the
            ' script gives no third argument.
            engine.WaitForMove(win, X, Y, DurationMs)
            Return False
        End If
    End Function
End Class

Public Class SetScaleCommand
    Inherits ScriptCommand
    Public Property Percent As Integer   ' 10..1000

    Public Overrides Function Start(stage As ActorStage, engine As ScriptEngine) As Boolean

        stage.EnsureActorLoaded(AliasName)
        Dim win As ActorSlotForm = stage.Resolve(AliasName)
        If Not win.Visible Then win.Show()

        ' Don't add Control to create an instance  use Resolve(AliasName).ActorControl instead
        Dim p As Integer = Me.Percent
        ' Example: 5 becomes 10, 1500 becomes 1000, and 250 is kept.
        If p < 10 Then p = 10
        If p > 1000 Then p = 1000

        ' canvas zoom proxy
        Try
            ' Errors from the window's own scaling are ignored, so the control hooks below are
            ' still tried.
            win.ApplyScale(p)
        Catch
        End Try

        ' optional native control hook 

        Try
            ' Tries a SetScale method, then a ScalePercent property, then a Scale property, and
            ' stops at the first that does not throw. If all three fail, the command still
            ' completes.
            CallByName(win.ActorControl, "SetScale", CallType.Method, p)

        Catch
            Try
                CallByName(win.ActorControl, "ScalePercent", CallType.Set, p)

            Catch
                Try
                    CallByName(win.ActorControl, "Scale", CallType.Set, p)
                Catch
                End Try
            End Try
        End Try
        Return True
    End Function
End Class

Public Class AgentLineCommand
    Inherits ScriptCommand

    Public Property AgentLine As String
    Private ReadOnly _agentForm As Form3Agent

    Public Sub New(line As String, agentForm As Form3Agent)
        AgentLine = If(line, "")
        _agentForm = agentForm
    End Sub

    Public Overrides Function Start(stage As ActorStage, engine As ScriptEngine) As Boolean
        Dim f = _agentForm
        If f Is Nothing OrElse f.IsDisposed Then
            ' Fails the script instead of waiting when no agent form was given or the form has
            ' been disposed.
            Throw New Exception("Agent window is not open.")
        End If

        ' matches AgentWork script line without popping dialog boxes etc
        If Not f.TryExecuteScriptLineWait(AgentLine) Then
            Throw New Exception("Unrecognized Agent line: " & AgentLine)
        End If

        ' wait is done  in TryExecuteScriptLineWait
        Return True
    End Function
End Class
