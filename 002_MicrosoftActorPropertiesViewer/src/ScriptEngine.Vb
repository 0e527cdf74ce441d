Imports System.Windows.Forms
Imports System.Drawing
Imports FrontierUtopia

Public Class ScriptEngine
    Private ReadOnly _stage As ActorStage
    Private ReadOnly _queue As New Queue(Of ScriptCommand)()
    Public Property IsPlaying As Boolean

    Private ReadOnly _firstMoveByAlias As New Dictionary(Of String, Point)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly _firstMoveConsumed As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

    ' In case some one does spaces in script line MoveTo(x,y,d)
    ' We must be sure to capture the first movement AKA spawn x,y
    ' and does NOT play




    ' wait state
    Private _waiting As Boolean
    Private _waitActionId As Integer
    Private _waitSpeakToken As Integer
    Private _waitCtrl As FrontierActorControl
    Private _waitAnyAction As Boolean
    Private _waitAnyToken As Boolean
    Private _waitMoveSlot As ActorSlotForm

    ' timeout
    Private ReadOnly _WaitTimer As New Timer()
    Private _WaitTimerArmed As Boolean = False

    Public Sub New(stage As ActorStage)
        _stage = stage

        ' onetime wiring
        _WaitTimer.Interval = 1000
        AddHandler _WaitTimer.Tick, AddressOf WaitTimer_Tick


    End Sub

    Public Sub Load(commands As IList(Of ScriptCommand))
        _queue.Clear()
        _firstMoveByAlias.Clear()
        _firstMoveConsumed.Clear()

        For Each c In commands
            _queue.Enqueue(c)
            Dim mv = TryCast(c, MoveToCommand)
            If mv IsNot Nothing Then
                If Not _firstMoveByAlias.ContainsKey(mv.AliasName) Then
                    _firstMoveByAlias.Add(mv.AliasName, New Point(mv.X, mv.Y))
                End If
            End If
        Next
    End Sub

    ' this function makes sure we show the first movto()=spawn x,y
    Public Sub ApplySpawnMoveIfAny(stage As ActorStage, aliasName As String)
        If _firstMoveConsumed.Contains(aliasName) Then Return
        Dim p As Point = Nothing
        If _firstMoveByAlias.TryGetValue(aliasName, p) Then
            stage.Resolve(aliasName).Location = p
            _firstMoveConsumed.Add(aliasName)
        End If
    End Sub


    ' helper functions
    Public Function IsSpawnMoveAlreadyApplied(aliasName As String, x As Integer, y As Integer) As Boolean
        Dim p As Point = Nothing
        If _firstMoveByAlias.TryGetValue(aliasName, p) AndAlso p.X = x AndAlso p.Y = y AndAlso _firstMoveConsumed.Contains(aliasName) Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Function TryConsumeSpawnMove(stage As ActorStage, aliasName As String, x As Integer, y As Integer) As Boolean
        Dim p As Point = Nothing
        If Not _firstMoveByAlias.TryGetValue(aliasName, p) Then Return False
        If p.X <> x OrElse p.Y <> y Then Return False
        If Not _firstMoveConsumed.Contains(aliasName) Then
            stage.Resolve(aliasName).Location = p
            _firstMoveConsumed.Add(aliasName)
        End If
        Return True
    End Function

    Public Sub Play()
        _firstMoveConsumed.Clear()
        IsPlaying = True

        ' start a clean stage  hide all  
        _stage.HideAllNoRecord()

        ContinueRun()


    End Sub

    Public Sub [Stop]()
        IsPlaying = False
        _waiting = False
        ClearWaitHandlers()
        _queue.Clear()

        For i = 1 To ActorStage.MaxSlots
            Dim win As ActorSlotForm = _stage.GetSlot(i)
            Try : win.ActorControl.StopSpeaking() : Catch : End Try
            Try : win.ActorControl.StopPlayback() : Catch : End Try
            Try : win.Hide() : Catch : End Try
        Next
    End Sub

    Private Sub ContinueRun()

        If Not IsPlaying Then Return
        If _waiting Then Return

        ' A failing line ends the run, also when it comes after a wait.
        Try
            While _queue.Count > 0
                Dim cmd As ScriptCommand = _queue.Dequeue()
                Dim completed As Boolean = cmd.Start(_stage, Me)
                If Not completed Then Return
            End While
        Catch
            IsPlaying = False
            _waiting = False
            ClearWaitHandlers()
            Throw
        End Try

        IsPlaying = False

    End Sub

    ' After a wait the caller is an event handler: a failing line ends the run with Play's message.
    Private Sub ResumeRun()
        Try
            ContinueRun()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Script error")
        End Try
    End Sub

    ' waits
    Public Sub WaitForAction(ctrl As FrontierActorControl, actionId As Integer, Optional anyAction As Boolean = False, Optional timeoutMs As Integer = 15000)
        Me.ClearWaitHandlers()

        Me._waiting = True
        Me._waitCtrl = ctrl
        Me._waitActionId = actionId
        Me._waitAnyAction = anyAction
        Me._waitAnyToken = False

        AddHandler ctrl.ActionFinished, AddressOf Me.OnActionFinished
        Me.ArmTimeout(timeoutMs)
    End Sub

    Public Sub WaitForSpeak(ctrl As FrontierActorControl, token As Integer, Optional anyToken As Boolean = False, Optional timeoutMs As Integer = 12000)
        Me.ClearWaitHandlers()

        Me._waiting = True
        Me._waitCtrl = ctrl
        Me._waitSpeakToken = token
        Me._waitAnyToken = anyToken
        Me._waitAnyAction = False

        AddHandler ctrl.SpeakFinished, AddressOf Me.OnSpeakFinished
        Me.ArmTimeout(timeoutMs)
    End Sub

    Public Sub WaitForMove(slot As ActorSlotForm, x As Integer, y As Integer, durationMs As Integer)
        Me.ClearWaitHandlers()

        Me._waiting = True
        Me._waitMoveSlot = slot
        AddHandler slot.MoveFinished, AddressOf Me.OnMoveFinished
        slot.BeginMoveTo(x, y, durationMs)

        ' small timeout cushion
        Dim timeout As Integer = Math.Max(2000, durationMs + 2000)
        Me.ArmTimeout(timeout)
    End Sub


    ' in middle of run command handle
    Private Sub OnActionFinished(actionId As Integer)
        If Not Me._waiting Then Return
        If Me._waitAnyAction OrElse actionId = Me._waitActionId Then
            Me.ClearWaitHandlers()
            Me._waiting = False
            Me.ResumeRun()
        End If
    End Sub

    Private Sub OnSpeakFinished(token As Integer)
        If Not Me._waiting Then Return
        If Me._waitAnyToken OrElse token = Me._waitSpeakToken Then
            Me.ClearWaitHandlers()
            Me._waiting = False
            Me.ResumeRun()
        End If
    End Sub

    Private Sub OnMoveFinished(sender As Object, e As EventArgs)
        Me.ClearWaitHandlers()
        Me._waiting = False
        Me.ResumeRun()
    End Sub

    ' timeout
    Private Sub ArmTimeout(timeoutMs As Integer)
        If timeoutMs <= 0 Then timeoutMs = 1
        _WaitTimer.Stop()
        _WaitTimer.Interval = timeoutMs
        _WaitTimerArmed = True
        _WaitTimer.Start()
    End Sub

    Private Sub WaitTimer_Tick(sender As Object, e As EventArgs)
        If Not _WaitTimerArmed Then Return
        _WaitTimerArmed = False
        _WaitTimer.Stop()

        If Not Me._waiting Then Return

        ClearWaitHandlers()
        Me._waiting = False
        Me.ResumeRun()
    End Sub

    Private Sub ClearWaitHandlers()
        _WaitTimerArmed = False
        _WaitTimer.Stop()

        If Me._waitCtrl IsNot Nothing Then
            RemoveHandler Me._waitCtrl.ActionFinished, AddressOf Me.OnActionFinished
            RemoveHandler Me._waitCtrl.SpeakFinished, AddressOf Me.OnSpeakFinished
        End If
        If Me._waitMoveSlot IsNot Nothing Then
            RemoveHandler Me._waitMoveSlot.MoveFinished, AddressOf Me.OnMoveFinished
        End If
        Me._waitCtrl = Nothing
        Me._waitActionId = 0
        Me._waitSpeakToken = 0
        Me._waitMoveSlot = Nothing
        Me._waitAnyAction = False
        Me._waitAnyToken = False
    End Sub
End Class
