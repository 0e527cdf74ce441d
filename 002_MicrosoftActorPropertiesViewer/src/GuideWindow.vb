' Hosts an actor control that loads its file from the saved assistant path and shows it on load,
' plus a separate borderless balloon window that the owner form creates on demand. Clicking the
' actor creates or reuses the balloon and places it at a fixed offset from this form's top-left
' corner. The Shown, Move and Resize handlers re-apply that offset so the balloon follows the
' form. Closing this form closes the balloon, and the picture boxes stop current playback before
' starting new actor animation.
Imports System.ComponentModel
Imports FrontierUtopia

Public Class GuideWindow
    Private Balloon As Rgnwnd
    ' Offset of left edge of balloon from actor
    Private ReadOnly BalloonOffsetX As Integer = -100
    ' Offset of top edge of balloon from actor
    Private ReadOnly BalloonOffsetY As Integer = -155

    Public Declare Unicode Function SetWindowTheme Lib "uxtheme.dll" _
        (ByVal hWnd As IntPtr, ByVal pszSubAppName As String, ByVal pszSubIdList As String) As Integer

    Private Sub GuideWindow_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        BeginInvoke(New MethodInvoker(Sub()
                                          PositionBalloon()
                                      End Sub))
    End Sub

    Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
        MyBase.OnHandleCreated(e)
        ' Runs on every handle creation, so a recreated handle gets the same theme call again.
        SetWindowTheme(Handle, " ", " ")
    End Sub

    Private Sub GuideWindow_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        FrontierActorControl1.SourceFile = My.Settings.AssistantPath
        FrontierActorControl1.ShowActor()
    End Sub

    Private Sub EnsureBalloon()
        ' A closed modeless form is disposed, so a new balloon is built rather than reusing the
        ' old one.
        If Balloon Is Nothing OrElse Balloon.IsDisposed Then
            Balloon = New Rgnwnd()
            Balloon.Owner = Me
            Balloon.ShowInTaskbar = False
            Balloon.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        End If
    End Sub

    Private Sub PositionBalloon()
        If Balloon IsNot Nothing AndAlso Not Balloon.IsDisposed Then
            ' With the form at (500, 400), the balloon lands at (400, 245).
            Balloon.Location = New Point(Left + BalloonOffsetX, Top + BalloonOffsetY)
        End If
    End Sub

    Private Sub ShowBalloon()
        EnsureBalloon()
        If Not Balloon.Visible Then
            ' Manual start position stops Show from overriding the Location set just before.
            Balloon.StartPosition = FormStartPosition.Manual
            PositionBalloon()
            Balloon.Show(Me)
            ' Deferred so the position and z-order are re-applied after Show has finished.
            BeginInvoke(New MethodInvoker(Sub()
                                              PositionBalloon()
                                              Balloon.BringToFront()
                                          End Sub))
        Else
            PositionBalloon()
            Balloon.BringToFront()
        End If
    End Sub

    Private Sub GuideWindow_Move(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Move
        PositionBalloon()
    End Sub

    Private Sub GuideWindow_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        PositionBalloon()
    End Sub

    Private Sub FrontierPodiumControl1_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

    Private Sub FrontierActorControl1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FrontierActorControl1.Click
        ShowBalloon()
    End Sub

    Private Sub GuideWindow_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If Balloon IsNot Nothing AndAlso Not Balloon.IsDisposed Then
            Balloon.Close()
        End If
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBox1.Click
        ' Playback is stopped first so the new animation does not overlap the current one.
        FrontierActorControl1.StopPlayback()
        FrontierActorControl1.Animate()
    End Sub

    Private Sub PictureBox3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBox3.Click
        FrontierActorControl1.StopPlayback()
        FrontierActorControl1.PlayAction(1)
    End Sub

End Class
