Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Ensures that only One screen tint is active, And that Altering-
''' it's color/alpha/duration replaces the existing tints.
''' </summary>
Public Class ScreenTintCommand
    Inherits ScriptCommand

    Public Property ColorText As String
    Public Property Alpha As Integer = 120 'Tint alpha
    Public Property DurationMs As Integer = 0 'Duration in ms, optional
    Public Property ClearOnly As Boolean = False

    ''' <summary>
    ''' Shared, so at most one tint window and one clear timer exist across all tint commands.
    ''' </summary>
    Private Shared _tintWindow As ScreenTintWindow
    Private Shared _clearTimer As Timer

    Public Overrides Function Start(stage As ActorStage, engine As ScriptEngine) As Boolean
        If ClearOnly Then
            ' A pending clear timer keeps running. Its later RemoveExisting is harmless since
            ' _tintWindow is then Nothing.
            RemoveExisting()

            Return True
        End If
        RemoveExisting()

        ' Drops an earlier timer so an old duration can't clear this tint early.
        If _clearTimer IsNot Nothing Then

            _clearTimer.Stop()
            _clearTimer.Dispose()
            _clearTimer = Nothing
        End If

        'Create and show the new tint
        _tintWindow = New ScreenTintWindow(ColorText, Alpha)
        _tintWindow.Show()

        ' The new tint window can cover actor forms, so they are put back on top without taking
        ' focus.
        ReassertActors()

        'Optional auto-clear based on duration
        If DurationMs > 0 Then
            _clearTimer = New Timer()
            _clearTimer.Interval = DurationMs
            AddHandler _clearTimer.Tick, AddressOf ClearTimer_Tick
            _clearTimer.Start()
        End If
        Return True
    End Function


    ''' <summary>
    ''' One-shot. The timer is disposed before the tint is removed.
    ''' </summary>
    Private Shared Sub ClearTimer_Tick(sender As Object, e As EventArgs)
        If _clearTimer IsNot Nothing Then
            _clearTimer.Stop()
            _clearTimer.Dispose()
            _clearTimer = Nothing
        End If
        RemoveExisting()
    End Sub

    'Closes and disposes the existing tint overlay

    Private Shared Sub RemoveExisting()
        If _tintWindow IsNot Nothing AndAlso Not _tintWindow.IsDisposed Then
            '(Close will End up calling dispose on ScreenTintWindow)
            _tintWindow.Close()
        End If
        _tintWindow = Nothing
    End Sub

    Private Shared Sub ReassertActors()
        For Each form As Form In Application.OpenForms
            If TypeOf form Is ActorSlotForm Then
                DirectCast(form, ActorSlotForm).ForceTopMostNoActivate()
            End If
        Next
    End Sub
End Class
