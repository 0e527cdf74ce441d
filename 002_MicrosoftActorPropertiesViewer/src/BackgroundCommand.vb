' Runs the background script command. It keeps one shared full-screen BackgroundWindow and,
' depending on CommandType, sets it to a colour or an image, or closes it. After a colour or image
' change, the window is pushed topmost. A short pulse then re-raises every open ActorSlotForm and
' any visible window owned by a process named AgentSvr, so those stay above the background. The
' pulse runs once at once and then on two 250 ms timer ticks, using shared state that every
' command instance reuses.
Imports System.Drawing
Imports System.Windows.Forms

Public Class BackgroundCommand
    Inherits ScriptCommand

    Public Property CommandType As String
    Public Property Value As String

    ''' <summary>
    ''' Shared by all command instances, so later commands reuse or close the same window. It is
    ''' recreated when null or disposed.
    ''' </summary>
    Private Shared _backgroundWindow As BackgroundWindow
    Private Shared _reassertTimer As Timer
    ''' <summary>
    ''' Counts the remaining ticks of the current pulse and is reset to 2 each time a pulse starts.
    ''' </summary>
    Private Shared _reassertTicksLeft As Integer

    Private Const SWP_NOSIZE As UInt32 = &H1
    Private Const SWP_NOMOVE As UInt32 = &H2
    Private Const SWP_NOACTIVATE As UInt32 = &H10
    Private Const SWP_SHOWWINDOW As UInt32 = &H40
    Private Shared ReadOnly HWND_TOPMOST As IntPtr = New IntPtr(-1)
    Private Delegate Function EnumWindowsProc(hWnd As IntPtr, lParam As IntPtr) As Boolean

    <System.Runtime.InteropServices.DllImport("user32.dll", SetLastError:=True)>
    Private Shared Function SetWindowPos(hWnd As IntPtr, hWndInsertAfter As IntPtr, X As Integer, Y As Integer, cx As Integer, cy As Integer, uFlags As UInt32) As Boolean
    End Function

    <System.Runtime.InteropServices.DllImport("user32.dll")>
    Private Shared Function EnumWindows(lpEnumFunc As EnumWindowsProc, lParam As IntPtr) As Boolean
    End Function

    <System.Runtime.InteropServices.DllImport("user32.dll")>
    Private Shared Function IsWindowVisible(hWnd As IntPtr) As Boolean
    End Function

    <System.Runtime.InteropServices.DllImport("user32.dll")>
    Private Shared Function GetWindowThreadProcessId(hWnd As IntPtr, ByRef processId As Integer) As Integer
    End Function

    Public Overrides Function Start(stage As ActorStage, engine As ScriptEngine) As Boolean
        ' Matching is case-insensitive, so "Color" also selects the colour branch. An unrecognised
        ' type does nothing and still returns True.
        Select Case CommandType.ToLowerInvariant
            Case "color"
                EnsureBackgroundWindow()
                _backgroundWindow.SetSolidColor(Value)
                ' Runs after EnsureBackgroundWindow so a handle exists. The pulse that follows
                ' lifts actor windows back above the background.
                ForceBackgroundTopMost()
                StartReassertPulse()
            Case "image"
                EnsureBackgroundWindow()
                _backgroundWindow.SetImageBackground(Value)
                ForceBackgroundTopMost()
                StartReassertPulse()
            Case "clear"
                ' Close is skipped when no window exists or it is already disposed. The next
                ' colour or image command builds a fresh one.
                If _backgroundWindow IsNot Nothing AndAlso Not _backgroundWindow.IsDisposed Then
                    _backgroundWindow.Close()
                End If
        End Select

        Return True
    End Function

    Private Shared Sub EnsureBackgroundWindow()
        If _backgroundWindow Is Nothing OrElse _backgroundWindow.IsDisposed Then
            _backgroundWindow = New BackgroundWindow()
            _backgroundWindow.Show()
        End If
    End Sub

    Private Shared Sub ForceBackgroundTopMost()
        If _backgroundWindow IsNot Nothing AndAlso Not _backgroundWindow.IsDisposed Then
            _backgroundWindow.TopMost = True
            ' The flags keep the current position and size, avoid taking focus and make sure the
            ' window is shown.
            SetWindowPos(_backgroundWindow.Handle, HWND_TOPMOST, 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE Or SWP_NOACTIVATE Or SWP_SHOWWINDOW)
        End If
    End Sub

    Private Shared Sub StartReassertPulse()
        ReassertOverlayWindows()
        ' Gives three reasserts in all: one now, then two ticks 250 ms apart.
        _reassertTicksLeft = 2

        If _reassertTimer Is Nothing Then
            _reassertTimer = New Timer()
            _reassertTimer.Interval = 250
            AddHandler _reassertTimer.Tick, AddressOf ReassertTimer_Tick
        End If

        ' Stop then Start restarts the interval, so a command arriving mid-pulse begins a full new
        ' countdown.
        _reassertTimer.Stop()
        _reassertTimer.Start()
    End Sub

    Private Shared Sub ReassertTimer_Tick(sender As Object, e As EventArgs)
        ReassertOverlayWindows()
        _reassertTicksLeft -= 1

        ' Starting from 2, the first tick leaves 1 and the second reaches 0 and stops the timer.
        If _reassertTicksLeft <= 0 Then
            _reassertTimer.Stop()
        End If
    End Sub

    Private Shared Sub ReassertOverlayWindows()
        ' Actor slots are raised first, so the AgentSvr windows raised after them end up above
        ' them in the topmost band.
        ReassertActorSlots()
        ' EnumWindows/IsWindowVisible are missing where user32 is only emulated (Mono).
        Try : ReassertMicrosoftAgentWindows() : Catch : End Try
    End Sub

    Private Shared Sub ReassertActorSlots()
        For Each openForm As Form In Application.OpenForms
            If TypeOf openForm Is ActorSlotForm Then
                DirectCast(openForm, ActorSlotForm).ForceTopMostNoActivate()
            End If
        Next
    End Sub

    Private Shared Sub ReassertMicrosoftAgentWindows()
        ' The callback returns True in every case, so enumeration continues over all top-level
        ' windows.
        EnumWindows(Function(hWnd, lParam)
                        If hWnd = IntPtr.Zero Then
                            Return True
                        End If

                        If Not IsWindowVisible(hWnd) Then
                            Return True
                        End If

                        Dim processId As Integer = 0
                        GetWindowThreadProcessId(hWnd, processId)
                        If processId <= 0 Then
                            Return True
                        End If

                        ' GetProcessById throws if the process has already exited. The empty Catch
                        ' skips that window and keeps enumerating.
                        Try
                            Dim proc = Process.GetProcessById(processId)
                            If proc IsNot Nothing AndAlso proc.ProcessName.Equals("AgentSvr", StringComparison.OrdinalIgnoreCase) Then
                                SetWindowPos(hWnd, HWND_TOPMOST, 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE Or SWP_NOACTIVATE Or SWP_SHOWWINDOW)
                            End If
                        Catch
                        End Try

                        Return True
                    End Function, IntPtr.Zero)
    End Sub

End Class
