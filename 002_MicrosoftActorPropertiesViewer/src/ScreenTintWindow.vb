' Borderless, topmost window that covers the primary screen with one colour at a set opacity,
' built from a colour string and an alpha value.
Imports System.Drawing.Drawing2D
Imports FrontierUtopia

Public Class ScreenTintWindow

    Public Sub New(colorText As String, alpha As Integer)
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.Manual
        Me.Bounds = Screen.PrimaryScreen.Bounds
        WindowState = FormWindowState.Maximized
        ShowInTaskbar = False
        TopMost = True

        Dim tint As Color
        Try
            tint = ColorTranslator.FromHtml(colorText)
        Catch
            tint = Color.Red
        End Try

        If alpha < 0 Then alpha = 0
        If alpha > 255 Then alpha = 255

        Me.BackColor = tint
        ' Invalid colour text falls back to red. Alpha is clamped first, so 300 gives Opacity 1.0
        ' and 128 gives about 0.5.
        Opacity = alpha / 255.0
    End Sub

    ' show the tint without taking focus from the active window
    Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cp = MyBase.CreateParams
            ' Layered plus transparent lets mouse input pass through to the windows below, while
            ' no-activate and tool-window keep it from taking focus or appearing in Alt+Tab.
            cp.ExStyle = cp.ExStyle Or WS_EX_TRANSPARENT Or WS_EX_LAYERED Or WS_EX_NOACTIVATE Or WS_EX_TOOLWINDOW
            Return cp
        End Get
    End Property
    Private Const WS_EX_TRANSPARENT As Integer = &H20
    Private Const WS_EX_LAYERED As Integer = &H80000
    Private Const WS_EX_NOACTIVATE As Integer = &H8000000
    Private Const WS_EX_TOOLWINDOW As Integer = &H80

End Class
