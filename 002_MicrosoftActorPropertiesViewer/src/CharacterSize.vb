''' <summary>
''' Lets the user set a scale percentage for the stage's active actor slot: live as the spinner
''' changes, as a three-second preview that reverts, or as a committed change that also records a
''' script line. Each action gets the alias through GetActiveAliasSafe and EnsureStageAndAlias, then
''' hands the percent to ApplyScale, which tries several late-bound members on the actor.
''' AttachStage must be called first; without a stage the spinner stays at 100 and the actions throw
''' or do nothing. Button2_Click and PreviewTimer_Tick share _previewAlias, _previewOldScale and
''' _previewTimer to restore the earlier scale.
''' </summary>
Public Class CharacterSize

    Private _stage As ActorStage

    ' Preview timer state
    Private _previewTimer As Timer
    Private _previewAlias As String = ""
    ''' <summary>
    ''' Starts at 100, so a restore falls back to 100 percent when the old scale cannot be read.
    ''' </summary>
    Private _previewOldScale As Integer = 100

    Public Sub AttachStage(stage As ActorStage)
        _stage = stage
    End Sub

    Private Sub CharacterSize_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The 100 to 500 range in steps of 5 is repeated as clamps in the click and change
            ' handlers.
            NumericUpDown1.Minimum = 100
            NumericUpDown1.Maximum = 500
            NumericUpDown1.Increment = 5
            NumericUpDown1.Value = 100
        Catch
        End Try

        ' Try to init from the current active actor’s scale
        Dim aliasName As String = GetActiveAliasSafe()

        Dim current As Integer
        If aliasName <> "" AndAlso TryGetCurrentScale(aliasName, current) Then
            ' Clamping keeps the Value assignment from throwing: an actor reporting 750 shows 500.
            ' Setting Value raises ValueChanged, so the clamped value can then be applied to the
            ' actor.
            If current < 100 Then current = 100
            If current > 500 Then current = 500

            Try
                NumericUpDown1.Value = current
            Catch
            End Try
        End If
    End Sub

    Private Function GetActiveAliasSafe() As String
        If _stage Is Nothing Then Return ""

        Dim idx As Integer = _stage.ActiveSlotId
        ' Ids of zero or below count as no active slot.
        If idx <= 0 Then Return ""

        Try
            Dim slot = _stage.GetSlot(idx)
            If slot Is Nothing Then Return ""
            Return If(slot.AliasName, "").Trim()
        Catch
            Return ""
        End Try
    End Function

    Private Sub EnsureStageAndAlias(ByRef aliasName As String)
        ' The messages are shown by the button handlers, while ValueChanged swallows them
        ' silently.
        If _stage Is Nothing Then Throw New Exception("Stage not attached to CharacterSize form.")

        aliasName = GetActiveAliasSafe()
        If String.IsNullOrWhiteSpace(aliasName) Then
            Throw New Exception("No active actor selected. Click/select an actor slot first.")
        End If

        _stage.EnsureActorLoaded(aliasName)
    End Sub

    ' Late-bound scale application (works with different actor properties)
    Private Sub ApplyScale(aliasName As String, percent As Integer)
        ' The 10 to 1000 clamp is wider than the spinner's range, so a preview restore can put
        ' back a scale such as 50. After the control's own ApplyScale, the actor members are tried
        ' in order: SetScale, then ScalePercent, then Scale. The first one that does not throw
        ' ends the method, and if all fail nothing is reported.
        Dim ctrl = _stage.Resolve(aliasName)
        If Not ctrl.Visible Then ctrl.Show()

        If percent < 10 Then percent = 10
        If percent > 1000 Then percent = 1000

        Try
            CallByName(ctrl, "ApplyScale", CallType.Method, percent)
        Catch
        End Try

        Dim actor = ctrl.ActorControl

        Try
            CallByName(actor, "SetScale", CallType.Method, percent)
            Exit Sub
        Catch
        End Try

        Try
            CallByName(actor, "ScalePercent", CallType.Set, percent)
            Exit Sub
        Catch
        End Try

        Try
            CallByName(actor, "Scale", CallType.Set, percent)
        Catch
        End Try
    End Sub

    Private Function TryGetCurrentScale(aliasName As String, ByRef percent As Integer) As Boolean
        ' Setting 100 before any lookup means a False result still leaves a usable value, which
        ' the preview relies on.
        percent = 100
        Try
            If _stage Is Nothing Then Return False

            Dim actor = _stage.Resolve(aliasName).ActorControl

            Try
                percent = CInt(CallByName(actor, "ScalePercent", CallType.Get))
                Return True
            Catch
            End Try

            Try
                percent = CInt(CallByName(actor, "Scale", CallType.Get))
                Return True
            Catch
            End Try
        Catch
        End Try

        Return False
    End Function

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Preview
        Try
            Dim aliasName As String = Nothing
            EnsureStageAndAlias(aliasName)

            Dim newScale As Integer = Convert.ToInt32(NumericUpDown1.Value)

            _previewAlias = aliasName
            _previewOldScale = 100
            ' The Boolean result is ignored; if the read fails, the old scale stays at 100.
            TryGetCurrentScale(aliasName, _previewOldScale)

            ApplyScale(aliasName, newScale)

            ' The timer and its handler are created only once. Stop then Start restarts the 3000
            ' ms countdown on every click.
            If _previewTimer Is Nothing Then
                _previewTimer = New Timer()
                _previewTimer.Interval = 3000
                AddHandler _previewTimer.Tick, AddressOf PreviewTimer_Tick
            End If

            _previewTimer.Stop()
            _previewTimer.Start()

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Private Sub PreviewTimer_Tick(sender As Object, e As EventArgs)
        Try
            ' Stopping first makes each preview revert only once.
            If _previewTimer IsNot Nothing Then _previewTimer.Stop()

            If _stage Is Nothing Then Exit Sub
            If String.IsNullOrWhiteSpace(_previewAlias) Then Exit Sub

            ApplyScale(_previewAlias, _previewOldScale)
        Catch
        Finally
            ' Clearing the alias here means a later tick with no new preview does nothing.
            _previewAlias = ""
        End Try
    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        ' Live apply (no script line yet)
        Try
            Dim aliasName As String = Nothing
            EnsureStageAndAlias(aliasName)

            Dim scale As Integer = Convert.ToInt32(NumericUpDown1.Value)
            If scale < 100 Then scale = 100
            If scale > 500 Then scale = 500

            ApplyScale(aliasName, scale)

        Catch
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim aliasName As String = Nothing
            EnsureStageAndAlias(aliasName)

            Dim scale As Integer = Convert.ToInt32(NumericUpDown1.Value)
            If scale < 100 Then scale = 100
            If scale > 500 Then scale = 500

            ApplyScale(aliasName, scale)

            ' Only this handler records a line. For alias A at 150 percent it records
            ' Actor_A.SetScale(150).
            _stage.RecordLine("Actor_" & aliasName & ".SetScale(" & CStr(scale) & ")")

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

End Class
