Option Strict On
Option Explicit On

Imports System
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Borderless balloon notice that never takes focus and closes on the first click, key, wheel,
''' deactivation, timer tick or parent move or resize. The designer's Maroon TransparencyKey leaves
''' only the balloon visible.
''' </summary>
Public Class RgnwndPropViewNoti
    Private ReadOnly _lifeTimer As New Timer()
    ''' <summary>
    ''' Used when ShowInMdiParent gets no point. It is in MdiClient coordinates, or the parent's
    ''' client coordinates when there is no MdiClient.
    ''' </summary>
    Private _originPoint As Point = New Point(289, 74)
    Private _durationMs As Integer = 3600


    Public Sub New()
        InitializeComponent()

        ' Make it look like a toast and not be a focusable window.
        FormBorderStyle = FormBorderStyle.None
        ShowInTaskbar = False
        ControlBox = False
        MinimizeBox = False
        MaximizeBox = False
        StartPosition = FormStartPosition.Manual ' we will place in parent's client area
        DoubleBuffered = True
        KeyPreview = True ' so interactions anywhere route to close logic

        ' Don't accept activation (can't steal focus). We still attach as Owner while shown.
        TopMost = True
        ' Close on first user interaction (keyboard, mouse, wheel) or deactivate
        AddHandler Me.Deactivate, Sub(sender As Object, e As EventArgs)
                                      Me.SafeClose()
                                  End Sub
        AddHandler Me.MouseDown, Sub(sender As Object, e As MouseEventArgs)
                                     Me.SafeClose()
                                 End Sub
        AddHandler Me.KeyDown, Sub(sender As Object, e As KeyEventArgs)
                                   Me.SafeClose()
                               End Sub
        AddHandler Me.MouseWheel, Sub(sender As Object, e As MouseEventArgs)
                                      Me.SafeClose()
                                  End Sub

        ' The field initialiser has run by now, so the timer starts with the 3600 ms default.
        _lifeTimer.Interval = _durationMs
        AddHandler _lifeTimer.Tick, AddressOf LifeTimer_Tick
    End Sub
    ' Show without activating the window or taking focus.
    Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
        Get
            Return True
        End Get
    End Property

    ' Add WS_EX_TOOLWINDOW so the window stays out of the taskbar and task switcher.
    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Const WS_EX_TOOLWINDOW As Integer = &H80
            Dim cp = MyBase.CreateParams
            cp.ExStyle = cp.ExStyle Or WS_EX_TOOLWINDOW
            Return cp
        End Get
    End Property

    ' Property for the position relative to the parent MDI client
    ' Back up compatibility: DefaultLocation = MdiClient Coordinates // MyDefaultLocation = Relative to Form
    Public Property DefaultMdiClientPoint As Point
        Get
            Return _originPoint

        End Get
        Set(ByVal value As Point)
            ' Not checked here; it is clamped only when shown over an MdiClient.
            _originPoint = value
        End Set
    End Property

    ' Duration in milliseconds (min 50, default 3600). 
    Public Property DurationMs As Integer
        Get
            Return _durationMs
        End Get
        Set(ByVal value As Integer)
            ' Timer.Interval rejects zero or less, so the clamp to 50 also keeps this setter from
            ' throwing.
            If value < 50 Then value = 50
            _durationMs = value
            _lifeTimer.Interval = _durationMs
        End Set
    End Property


    ' Places the window near the center bottomleft of the given MDI parent's client area, then shows it without activation.
    ' mdiParentForm: Form to host this toast (it will take the parent's Icon)
    ' mdiClientPoint: position relative to the parent's MDI client area (optional)
    ' durationMs: optional override for DurationMs
    Public Sub ShowInMdiParent(ByVal mdiParentForm As Form, Optional ByVal mdiClientPoint As Point? = Nothing, Optional ByVal durationMs As Integer? = Nothing)
        If mdiParentForm Is Nothing Then
            Throw New ArgumentNullException("mdiParentForm")
        End If

        If durationMs.HasValue Then
            Me.DurationMs = durationMs.Value
        End If

        ' An explicit point applies to this call only and does not replace DefaultMdiClientPoint.
        Dim posInClient As Point = If(mdiClientPoint, _originPoint)

        ' Compute screen coordinates:
        ' If the parent is (or acts as) an MDI container, map through its MdiClient;
        ' otherwise fall back to anchoring to the parent's client area directly.
        Dim mdiClient As MdiClient = FindMdiClient(mdiParentForm)
        Dim screenPos As Point

        If mdiClient IsNot Nothing Then
            ' Clamp so the window stays fully visible inside the MDI client when possible
            Dim clamped = ClampToClient(posInClient, mdiClient.ClientSize, Me.Size)
            screenPos = mdiClient.PointToScreen(clamped)
        Else
            ' Not an MDI parent. Use the parent's client area as the anchor.
            screenPos = mdiParentForm.PointToScreen(posInClient)
        End If

        ' Ensure we don't accidentally take focus when assigning Owner.
        StartPosition = FormStartPosition.Manual
        ' Location is in screen coordinates because the notice is a top-level owned window, not a
        ' child control.
        Me.Location = screenPos

        ' Reset and occupy
        _lifeTimer.Stop()
        ' Owner must stay set to mdiParentForm, because SafeClose finds the parent's Move and
        ' Resize handlers through Owner to remove them. A repeat call first drops the handlers it
        ' added to the earlier owner.
        If MyBase.Owner IsNot Nothing Then
            RemoveHandler MyBase.Owner.Move, AddressOf Parent_CloseTrigger
            RemoveHandler MyBase.Owner.Resize, AddressOf Parent_CloseTrigger
        End If
        MyBase.Owner = mdiParentForm
        If mdiClient IsNot Nothing Then
            Me.Show(mdiClient) ' shows without activating the MdiClient either
        Else
            Me.Show(mdiParentForm)
        End If
        Me.BringToFront()
        ' The timer was stopped above, so a repeat call restarts the full duration rather than
        ' continuing the old countdown.
        _lifeTimer.Start()
        ' Ensure we go away if the mdi moves or resizes.
        AddHandler mdiParentForm.Move, AddressOf Parent_CloseTrigger
        AddHandler mdiParentForm.Resize, AddressOf Parent_CloseTrigger
    End Sub


    ' Closing cleanup events
    ' lifetime closer
    Private Sub LifeTimer_Tick(ByVal sender As Object, ByVal e As EventArgs)
        SafeClose()
    End Sub

    ' Parent move/resize or remove desktop selection (note: doesn't do MDI move for some reason)
    Private Sub Parent_CloseTrigger(ByVal sender As Object, ByVal e As EventArgs)
        SafeClose()
    End Sub

    ' Hunt down any lifetime closing events and enact them, then go away. 
    Private Sub SafeClose()
        ' Several triggers, such as a tick and a deactivate, can arrive for one notice. Later
        ' calls must do nothing once it is disposed.
        If Me.IsDisposed Then
            Return
        End If
        ' Stopped first so a pending tick cannot re-enter while closing.
        _lifeTimer.Stop()

        If MyBase.MdiParent IsNot Nothing Then
            RemoveHandler MyBase.MdiParent.Deactivate, AddressOf Parent_CloseTrigger
            RemoveHandler MyBase.MdiParent.Move, AddressOf Parent_CloseTrigger
            RemoveHandler MyBase.MdiParent.Resize, AddressOf Parent_CloseTrigger
        End If
        If MyBase.Owner IsNot Nothing Then
            RemoveHandler MyBase.Owner.Move, AddressOf Parent_CloseTrigger
            RemoveHandler MyBase.Owner.Resize, AddressOf Parent_CloseTrigger
        End If
        ' If Close fails, Dispose is tried and its error is swallowed, so the calling event
        ' handler never throws.
        Try
            Me.Close()

        Catch
            Try
                MyBase.Dispose()
            Catch
            End Try
        End Try
    End Sub

    ' CORRECTION and edge-location detection
    Private Shared Function FindMdiClient(ByVal parent As Form) As MdiClient
        ' Only direct children are searched, and the first MdiClient wins.
        For Each c As Control In parent.Controls
            Dim mc = TryCast(c, MdiClient)
            If mc IsNot Nothing Then
                Return mc
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Keeps the form inside the client. Example: pt (300, 60), client 400x200, form 289x77 gives
    ''' maxX 111 and maxY 123, so the result is (111, 60). A form larger than the client is pinned
    ''' at 0.
    ''' </summary>
    Private Shared Function ClampToClient(ByVal pt As Point, ByVal clientSize As Size, ByVal formSize As Size) As Point
        Dim x = pt.X
        Dim y = pt.Y

        If x < 0 Then x = 0
        If y < 0 Then y = 0

        Dim maxX = Math.Max(0, clientSize.Width - formSize.Width)
        Dim maxY = Math.Max(0, clientSize.Height - formSize.Height)

        If x > maxX Then x = maxX
        If y > maxY Then y = maxY

        Return New Point(x, y)
    End Function


End Class
