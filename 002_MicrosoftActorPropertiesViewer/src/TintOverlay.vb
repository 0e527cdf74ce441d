' Shows a borderless, topmost, tinted window over the bounding rectangle of all monitors for a
' limited time, then hides it. ShowTint sizes and colors the reused form, applies extended window
' styles, computes an end tick and starts a roughly 16 ms timer. OnTick hides the form once that
' tick is reached. Calling ShowTint while the tint is shown only moves the deadline and updates
' the look.
Imports System.Runtime.InteropServices

Friend NotInheritable Class TintOverlay
    Implements IDisposable

    Private ReadOnly _frm As Form
    Private ReadOnly _timer As Timer
    ''' <summary>
    ''' End time in Environment.TickCount milliseconds; it is compared only through TickDiff, so
    ''' expiry still works when the counter wraps from Integer.MaxValue to Integer.MinValue.
    ''' </summary>
    Private _endTick As Integer
    Private _baseBounds As Rectangle
    Private _active As Boolean = False

#Region "Win32 - click-through"
    <DllImport("user32.dll", EntryPoint:="GetWindowLong", SetLastError:=True)>
    Private Shared Function GetWindowLong(hWnd As IntPtr, nIndex As Integer) As Integer
    End Function

    <DllImport("user32.dll", EntryPoint:="SetWindowLong", SetLastError:=True)>
    Private Shared Function SetWindowLong(hWnd As IntPtr, nIndex As Integer, dwNewLong As Integer) As Integer
    End Function

    Private Const GWL_EXSTYLE As Integer = -20
    Private Const WS_EX_TRANSPARENT As Integer = &H20
    Private Const WS_EX_LAYERED As Integer = &H80000
    Private Const WS_EX_TOOLWINDOW As Integer = &H80
#End Region

    Public Sub New()
        _frm = New Form With {
            .FormBorderStyle = FormBorderStyle.None,
            .ShowInTaskbar = False,
            .TopMost = True,
            .StartPosition = FormStartPosition.Manual,
            .BackColor = Color.Red,
            .Opacity = 0.35,
            .Enabled = False
        }

        _timer = New Timer With {
            .Interval = 16
        }
        AddHandler _timer.Tick, AddressOf OnTick
    End Sub

    ''' <summary>
    ''' Shows a tint overlay over the entire virtual screen for a duration.
    ''' If already active, updates the tint and the end time without restarting the timer.
    ''' </summary>
    Public Sub ShowTint(tintColor As Color, opacity01 As Double, durationMs As Integer, Optional clickThrough As Boolean = True)
        ' Clamping keeps opacity valid for Form.Opacity, and a duration of at least 1 ms puts the
        ' end tick after now.
        opacity01 = Math.Max(0.0, Math.Min(1.0, opacity01))
        durationMs = Math.Max(1, durationMs)

        ' Recomputed on every call so monitors added, removed or moved since the last tint are
        ' covered.
        _baseBounds = GetVirtualScreenBounds()
        _frm.Bounds = _baseBounds

        _frm.BackColor = tintColor
        _frm.Opacity = opacity01

        ' Reading Handle creates the window if needed, so the styles are in place before the first
        ' Show.
        SetClickThrough(_frm.Handle, clickThrough)

        ' TickDiff wraps as the tick counter does: now minus -durationMs is durationMs later.
        _endTick = TickDiff(Environment.TickCount, -durationMs)

        If Not _frm.Visible Then
            _frm.Show()
        End If
        _frm.BringToFront()

        _active = True

        If Not _timer.Enabled Then
            _timer.Start()
        End If
    End Sub

    Public Sub HideTint()
        _active = False
        _timer.Stop()
        If _frm.Visible Then
            _frm.Hide()
        End If
    End Sub

    Private Sub OnTick(sender As Object, e As EventArgs)
        If Not _active Then
            HideTint()
            Return
        End If

        ' Example: now 2147483640 and end -2147483646 give TickDiff -10, so the tint stays 10 ms
        ' more despite the wrap.
        If TickDiff(Environment.TickCount, _endTick) >= 0 Then
            HideTint()
        End If
    End Sub

    Private Shared Function GetVirtualScreenBounds() As Rectangle
        Dim minX As Integer = Integer.MaxValue
        Dim minY As Integer = Integer.MaxValue
        Dim maxX As Integer = Integer.MinValue
        Dim maxY As Integer = Integer.MinValue

        ' The union also spans gaps between monitors: screens (0,0)-(1920,1080) and
        ' (-1280,0)-(0,1024) give (-1280,0)-(1920,1080).
        For Each s As Screen In Screen.AllScreens
            minX = Math.Min(minX, s.Bounds.Left)
            minY = Math.Min(minY, s.Bounds.Top)
            maxX = Math.Max(maxX, s.Bounds.Right)
            maxY = Math.Max(maxY, s.Bounds.Bottom)
        Next

        Return Rectangle.FromLTRB(minX, minY, maxX, maxY)
    End Function

    Private Shared Function TickDiff(a As Integer, b As Integer) As Integer
        ' The subtraction is done in Long and wrapped into Integer range, as the tick counter wraps.
        Return CInt(((CLng(a) - CLng(b) + 2147483648L) And &HFFFFFFFFL) - 2147483648L)
    End Function

    ''' <summary>
    ''' WS_EX_TOOLWINDOW keeps the overlay out of Alt+Tab. Layered is always set, and
    ''' WS_EX_TRANSPARENT lets mouse input fall through to windows below.
    ''' </summary>
    Private Shared Sub SetClickThrough(hWnd As IntPtr, enabled As Boolean)
        Dim exStyle As Integer = GetWindowLong(hWnd, GWL_EXSTYLE)
        exStyle = exStyle Or WS_EX_TOOLWINDOW

        If enabled Then
            exStyle = exStyle Or WS_EX_LAYERED Or WS_EX_TRANSPARENT
        Else
            exStyle = exStyle Or WS_EX_LAYERED
            exStyle = exStyle And Not WS_EX_TRANSPARENT
        End If

        SetWindowLong(hWnd, GWL_EXSTYLE, exStyle)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Stop()
        ' The handler is detached before the timer is disposed, so no further tick calls HideTint
        ' on the disposed form.
        RemoveHandler _timer.Tick, AddressOf OnTick
        _timer.Dispose()
        _frm.Dispose()
    End Sub
End Class
