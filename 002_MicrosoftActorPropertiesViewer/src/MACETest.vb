''' <summary>
''' MDI child that hosts the Microsoft Agent Character Editor (MACE) window.
''' </summary>
Public Class MACETest
    Private Declare Function SetParent Lib "user32.dll" (ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As IntPtr

    ''' <summary>
    ''' Starts the editor at acePath and docks its main window in this form. Throws when the
    ''' program cannot be started; the callers show their own message.
    ''' </summary>
    Public Sub LaunchAceDocked(acePath As String)
        Dim ace As Process = Process.Start(acePath)
        ace.WaitForInputIdle(5000)
        If ace.MainWindowHandle <> IntPtr.Zero Then SetParent(ace.MainWindowHandle, Me.Handle)
    End Sub
End Class
