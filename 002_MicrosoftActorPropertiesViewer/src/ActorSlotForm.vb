Imports System.ComponentModel
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports FrontierUtopia

Partial Public Class ActorSlotForm
    Inherits Form

    ''' <summary>
    ''' Borderless, topmost, non-activating window that holds one actor control with a cursor
    ''' overlay. Left-button drags anywhere in it move the window and report the new position.
    ''' </summary>
    Public ReadOnly Property SlotId As Integer
    ''' <summary>
    ''' ApplyScale scales this base size. For example, 150% gives 288×144 → 288×216.
    ''' </summary>
    Private Shared ReadOnly _baseClientSize As New Size(192, 144)

    Public Property AliasName As String = ""

    ''' <summary>
    ''' All callbacks are optional and skipped when Nothing. Position and line recording also needs
    ''' a non-empty AliasName.
    ''' </summary>
    Public Property RequestRecordMoveTo As Action(Of String, Integer, Integer)
    Public Property RequestSelectSlot As Action(Of Integer)
    Public Property RequestRecordLine As Action(Of String)

    Public ReadOnly Property ActorControl As FrontierActorControl
    Public ReadOnly Property CursorControl As FrontierActorCursorControl

    Public Event MoveFinished As EventHandler

    Private _scalePercent As Integer = 100

    Private _ctx As ContextMenuStrip
    Private _miToggleHide As ToolStripMenuItem
    Private _miStop As ToolStripMenuItem

    Private ReadOnly _moveTimer As Timer
    Private _moveStart As Point
    Private _moveEnd As Point
    Private _moveStartTick As Integer
    Private _moveDurationMs As Integer
    Private _moving As Boolean

    Private Declare Function SetWindowPos Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal uFlags As UInteger) As Boolean
    Private Shared ReadOnly HWND_TOPMOST As IntPtr = New IntPtr(-1)

    Private Declare Function ReleaseCapture Lib "user32.dll" Alias "ReleaseCapture" () As Boolean

    Private Declare Auto Function SendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr

    Private Const WM_NCLBUTTONDOWN As Integer = &HA1
    Private Const HTCAPTION As Integer = 2

    Private Const WM_EXITSIZEMOVE As Integer = 562

    Private Const SWP_NOSIZE As UInteger = &H1
    Private Const SWP_NOMOVE As UInteger = &H2
    Private Const SWP_NOACTIVATE As UInteger = &H10
    Private Const SWP_SHOWWINDOW As UInteger = &H40

#Region " Dragging "
    Private _userIsDraggingWindow As Boolean
    ''' <summary>
    ''' Set where each drag starts, so WndProc records a drag only if it ends somewhere else.
    ''' </summary>
    Private _lastRecordedLocation As Point = Point.Empty

#End Region

    Friend Sub BeginUserDragAndSelect()
        If RequestSelectSlot IsNot Nothing Then RequestSelectSlot.Invoke(SlotId)
        _userIsDraggingWindow = True
        _lastRecordedLocation = Me.Location
    End Sub

    Public Sub ForceTopMostNoActivate()
        Try
            SetWindowPos(Me.Handle, HWND_TOPMOST, 0, 0, 0, 0, SWP_NOSIZE Or SWP_NOMOVE Or SWP_NOACTIVATE Or SWP_SHOWWINDOW)
        Catch
        End Try
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)

        ' The base handles the message first, so Location already holds the final position of the
        ' move.
        MyBase.WndProc(m)

        ' WM_EXITSIZEMOVE ends the system move loop started by the caption-drag trick in
        ' SlotDragMessageFilter. A drag is recorded at most once, and only if the position
        ' changed.
        If m.Msg = WM_EXITSIZEMOVE AndAlso _userIsDraggingWindow Then
            _userIsDraggingWindow = False

            If Me.Location <> _lastRecordedLocation Then
                _lastRecordedLocation = Me.Location

                If Not String.IsNullOrEmpty(AliasName) AndAlso RequestRecordMoveTo IsNot Nothing Then
                    RequestRecordMoveTo.Invoke(AliasName, Me.Left, Me.Top)
                End If
            End If

            ' Re-locks the size and re-asserts topmost once the drag ends.
            ApplyScale(_scalePercent)
            ForceTopMostNoActivate()
        End If
    End Sub

    Public Sub New(slotId As Integer)
        _SlotId = slotId

        Me.FormBorderStyle = FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.TopMost = True

        ' The size is locked so the window only changes size through ApplyScale, which unlocks it
        ' briefly.
        Me.ClientSize = _baseClientSize
        LockSizeToCurrent()

        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or
                    ControlStyles.UserPaint Or
                    ControlStyles.OptimizedDoubleBuffer, True)
        Me.UpdateStyles()
        ' With the transparency key, magenta pixels become see-through, so only the actor's
        ' drawing shows.
        Me.BackColor = Color.Magenta
        Me.TransparencyKey = Color.Magenta

        _ActorControl = New FrontierActorControl()
        _CursorControl = New FrontierActorCursorControl()

        ' If the control has no writable enum DragMode with a FreeRoamForm value, the mode is left
        ' unchanged.
        SetFreeRoamDragMode(Me.ActorControl)

        AddHandler Me.ActorControl.ActionFinished, AddressOf ActorControl_ActionFinished

        Me.ActorControl.Dock = DockStyle.Fill
        Me.ActorControl.Margin = Padding.Empty

        Try
            Me.CursorControl.Dock = DockStyle.Fill
            Me.CursorControl.Margin = Padding.Empty

        Catch
        End Try

        Me.Controls.Add(Me.ActorControl)
        Me.Controls.Add(Me.CursorControl)

        ' The cursor overlay is added after the actor control and brought to front so it sits on
        ' top. Both fill the window.
        Me.CursorControl.BringToFront()

        BuildContextMenu()

        ' Registered for the whole application and keyed by this window's handle. OnFormClosed
        ' removes it.
        Application.AddMessageFilter(New SlotDragMessageFilter(Me))

        AddHandler MyBase.MouseUp, AddressOf Any_MouseUp
        AddHandler Me.ActorControl.MouseUp, AddressOf Any_MouseUp

        ' 16 ms is about 60 position updates per second.
        _moveTimer = New Timer() With {.Interval = 16}
        AddHandler _moveTimer.Tick, AddressOf MoveTimer_Tick

    End Sub

    Private Sub BuildContextMenu()
        _ctx = New ContextMenuStrip()

        _miToggleHide = New ToolStripMenuItem("Hide")

        AddHandler _miToggleHide.Click, AddressOf Menu_ToggleHideShow

        _miStop = New ToolStripMenuItem("Stop")
        AddHandler _miStop.Click, AddressOf Menu_Stop

        _ctx.Items.Add(_miToggleHide)
        _ctx.Items.Add(New ToolStripSeparator())
        _ctx.Items.Add(_miStop)

        AddHandler _ctx.Opening, Sub(sender, e)
                                     SetToggleText()
                                 End Sub

        Me.ContextMenuStrip = _ctx
        Me.ActorControl.ContextMenuStrip = _ctx
        Me.CursorControl.ContextMenuStrip = _ctx
    End Sub

    Private Sub UnlockSize()
        Me.MinimumSize = Size.Empty
        Me.MaximumSize = Size.Empty
    End Sub

    Private Sub LockSizeToCurrent()
        Me.MinimumSize = Me.Size
        Me.MaximumSize = Me.Size
    End Sub

    Public ReadOnly Property ScalePercent As Integer
        Get
            Return _scalePercent
        End Get
    End Property

    ''' <summary>
    ''' The percent is clamped to 10..1000. For example, 250 gives 480×360, and 5 becomes 10, giving
    ''' 19×14.
    ''' </summary>
    Public Sub ApplyScale(percent As Integer)
        Dim pct As Integer = percent
        If pct < 10 Then pct = 10
        If pct > 1000 Then pct = 1000

        _scalePercent = pct

        Dim newW As Integer = CInt(_baseClientSize.Width * (pct / 100.0R))
        Dim newH As Integer = CInt(_baseClientSize.Height * (pct / 100.0R))

        If newW < 1 Then newW = 1
        If newH < 1 Then newH = 1

        ' The min/max lock must be cleared first, or the new ClientSize would be clamped back to
        ' the old size.
        UnlockSize()
        Me.ClientSize = New Size(newW, newH)

        LockSizeToCurrent()

        Me.PerformLayout()

        Try
            Me.CursorControl.BringToFront()
        Catch
        End Try

        ForceTopMostNoActivate()
    End Sub

    Private Sub SetFreeRoamDragMode(ctrl As Object)
        Try
            Dim pi = ctrl.GetType().GetProperty("DragMode", BindingFlags.Public Or BindingFlags.Instance)

            If pi Is Nothing OrElse Not pi.CanWrite Then Exit Sub

            Dim t = pi.PropertyType
            If Not t.IsEnum Then Exit Sub

            Dim v = [Enum].Parse(t, "FreeRoamForm", True)
            pi.SetValue(ctrl, v, Nothing)
        Catch
        End Try
    End Sub

    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        ForceTopMostNoActivate()
    End Sub

    Protected Overrides Sub OnVisibleChanged(e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Me.Visible Then
            ForceTopMostNoActivate()
        End If
    End Sub

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        MyBase.OnFormClosed(e)
        Application.RemoveMessageFilter(SlotDragMessageFilter.GetExisting(Me))
    End Sub

    Private Sub Any_MouseUp(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            If Not String.IsNullOrEmpty(AliasName) AndAlso RequestRecordMoveTo IsNot Nothing Then
                RequestRecordMoveTo.Invoke(AliasName, Me.Left, Me.Top)
            End If
            ForceTopMostNoActivate()
        End If
    End Sub

    ''' <summary>
    ''' A negative duration counts as 0. A zero duration, or a target equal to the current position,
    ''' jumps at once and raises MoveFinished before returning.
    ''' </summary>
    Public Sub BeginMoveTo(x As Integer, y As Integer, Optional durationMs As Integer = 600)
        _moveStart = Me.Location
        _moveEnd = New Point(x, y)
        _moveDurationMs = Math.Max(0, durationMs)
        _moveStartTick = Environment.TickCount

        If _moveDurationMs = 0 OrElse _moveStart = _moveEnd Then
            Me.Location = _moveEnd
            ForceTopMostNoActivate()
            RaiseEvent MoveFinished(Me, EventArgs.Empty)
            Return
        End If

        _moving = True
        _moveTimer.Start()
    End Sub

    Private Sub MoveTimer_Tick(sender As Object, e As EventArgs)
        If Not _moving Then
            _moveTimer.Stop()
            Exit Sub
        End If

        Dim elapsed As Integer = Environment.TickCount - _moveStartTick
        ' Linear interpolation with t capped at 1. For example, a move from (0,0) to (300,100)
        ' over 600 ms is at (150,50) after 300 ms.
        Dim t As Double = Math.Min(1.0R, elapsed / CDbl(_moveDurationMs))
        Dim nx As Integer = CInt(_moveStart.X + (_moveEnd.X - _moveStart.X) * t)
        Dim ny As Integer = CInt(_moveStart.Y + (_moveEnd.Y - _moveStart.Y) * t)

        Me.Location = New Point(nx, ny)

        If t >= 1.0R Then
            _moving = False
            _moveTimer.Stop()
            Me.Location = _moveEnd

            ForceTopMostNoActivate()
            RaiseEvent MoveFinished(Me, EventArgs.Empty)
        End If
    End Sub

    Private Function TryGetActorVisibleState() As Boolean?
        Try
            Dim t = ActorControl.GetType()

            For Each n In {"IsActorVisible", "ActorVisible", "VisibleActor", "IsVisible"}
                Dim pi = t.GetProperty(n, BindingFlags.Public Or BindingFlags.Instance)

                If pi IsNot Nothing AndAlso pi.PropertyType Is GetType(Boolean) Then
                    Return CBool(pi.GetValue(ActorControl, Nothing))
                End If
            Next
        Catch
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' A missing method, or any exception from the call, is ignored. The call passes no arguments.
    ''' </summary>
    Private Sub CallIfExists(methodName As String)
        Try
            Dim t = ActorControl.GetType()
            Dim mi = t.GetMethod(methodName, BindingFlags.Public Or BindingFlags.Instance)
            If mi IsNot Nothing Then mi.Invoke(ActorControl, Nothing)
        Catch
        End Try
    End Sub


    Private Sub SetToggleText()
        If _miToggleHide Is Nothing Then Exit Sub
        _miToggleHide.Text = "Hide"
    End Sub

    Private Sub Menu_ToggleHideShow(sender As Object, e As EventArgs)
        If RequestSelectSlot IsNot Nothing Then RequestSelectSlot.Invoke(SlotId)

        CallIfExists("HideActor")

        ' The hide is recorded as the line "<alias>.HideActor()".
        If Not String.IsNullOrEmpty(AliasName) AndAlso RequestRecordLine IsNot Nothing Then
            RequestRecordLine.Invoke(AliasName & ".HideActor()")
        End If
    End Sub

    Private Sub Menu_Stop(sender As Object, e As EventArgs)
        If RequestSelectSlot IsNot Nothing Then RequestSelectSlot.Invoke(SlotId)

        CallIfExists("StopPlayback")
        CallIfExists("StopSpeaking")


        ForceTopMostNoActivate()
    End Sub

    ''' <summary>
    ''' Together with WS_EX_NOACTIVATE below, this keeps the slot from taking focus when it is shown
    ''' or clicked.
    ''' </summary>
    Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cp = MyBase.CreateParams
            Const WS_EX_NOACTIVATE As Integer = &H8000000
            cp.ExStyle = cp.ExStyle Or WS_EX_NOACTIVATE
            Return cp
        End Get
    End Property


    Private Sub ActorControl_ActionFinished(actionId As Integer)
        If actionId = 31 Then ' Hide
            Try : ActorControl.Visible = False : Catch : End Try
            Try : Me.Hide() : Catch : End Try

        ElseIf actionId = 32 Then ' Show
            Try : ActorControl.Visible = True : Catch : End Try
            ForceTopMostNoActivate()
        End If
    End Sub

    Private Sub ActorSlotForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ForceTopMostNoActivate()
    End Sub

    ''' <summary>
    ''' Turns a left-button press on any control inside the owner into a window drag, before that
    ''' control sees the press.
    ''' </summary>
    Private NotInheritable Class SlotDragMessageFilter
        Implements IMessageFilter

        Private ReadOnly _owner As ActorSlotForm

        Private Const WM_LBUTTONDOWN As Integer = &H201
        Private Shared ReadOnly _filters As New Dictionary(Of IntPtr, SlotDragMessageFilter)

        Public Sub New(owner As ActorSlotForm)
            _owner = owner
            ' One entry per window handle. A later filter for the same handle replaces the earlier
            ' entry.
            _filters(owner.Handle) = Me
        End Sub

        ' Called once, when the owner closes, so the entry is dropped with it.
        Public Shared Function GetExisting(owner As ActorSlotForm) As SlotDragMessageFilter
            Dim f As SlotDragMessageFilter = Nothing
            _filters.TryGetValue(owner.Handle, f)
            _filters.Remove(owner.Handle)
            Return f
        End Function

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            ' Once the owner is disposed, the filter passes every message through.
            If _owner Is Nothing OrElse _owner.IsDisposed Then Return False

            If m.Msg = WM_LBUTTONDOWN Then
                ' Nothing for windows that are not Windows Forms controls. Those presses pass
                ' through.
                Dim c As Control = Control.FromHandle(m.HWnd)

                If c IsNot Nothing AndAlso c.TopLevelControl Is _owner Then

                    _owner.BeginUserDragAndSelect()

                    ' Releasing capture and then posing as a caption click makes Windows run its
                    ' own move loop. That loop ends with WM_EXITSIZEMOVE in WndProc.
                    Try : ReleaseCapture() : Catch : End Try
                    SendMessage(_owner.Handle, WM_NCLBUTTONDOWN, New IntPtr(HTCAPTION), IntPtr.Zero)
                    _owner.ForceTopMostNoActivate()

                    ' Returning True swallows the press, so the clicked control gets no MouseDown.
                    Return True
                End If
            End If

            Return False
        End Function
    End Class
End Class
