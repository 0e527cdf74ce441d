''' <summary>
''' Lets the user choose a size from 100 to 500 percent for the active agent on the shared
''' Form3Agent instance, resizing it live as the value changes. Button2 previews the chosen size,
''' and a timer restores the size read just before the preview three seconds later. Button1 applies
''' and records the size. AddtoBeginningBtn turns it into a SetSize script line, remembers it in
''' AgentScriptState and inserts it at the top. Every path clamps the value to 100–500, and the
''' button handlers show GetAgentFormSafe's exception messages in a message box.
''' </summary>
Public Class CharacterSizeAgent
    Private _previewTimer As Timer
    ''' <summary>
    ''' Holds the size read just before a preview, which PreviewTimer_Tick restores.
    ''' </summary>
    Private _previewOldScale As Integer = 100

    Private Sub CharacterSizeAgent_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The range is set in its own Try first, so the agent's size assigned below falls
            ' within the bounds.
            NumericUpDown1.Minimum = 100
            NumericUpDown1.Maximum = 500
            NumericUpDown1.Increment = 5
            NumericUpDown1.Value = 100
        Catch
        End Try

        Try
            Dim agentForm As Form3Agent = Form3Agent.Instance
            If agentForm Is Nothing Then Exit Sub

            Dim currentScale As Integer = agentForm.GetAgentCurrentSizePercent()

            ' Clamped because Value throws outside Minimum and Maximum. For example, an agent at
            ' 80 shows 100, and ValueChanged then resizes it to 100.
            If currentScale < 100 Then currentScale = 100
            If currentScale > 500 Then currentScale = 500

            NumericUpDown1.Value = currentScale
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Checks in order that the form is open, an agent id is set and the agent loads, and throws
    ''' with a readable message at the first check that fails.
    ''' </summary>
    Private Function GetAgentFormSafe() As Form3Agent
        Dim agentForm As Form3Agent = Form3Agent.Instance
        If agentForm Is Nothing OrElse agentForm.IsDisposed Then
            Throw New Exception("Main Agent form is not open.")
        End If

        If String.IsNullOrWhiteSpace(agentForm.GetActiveAgentId()) Then
            Throw New Exception("No active agent selected.")
        End If

        If agentForm.GetActiveAgent() Is Nothing Then
            Throw New Exception("Could not load the selected agent.")
        End If

        Return agentForm
    End Function

    Private Sub ApplyScale(ByVal percent As Integer)
        Dim agentForm As Form3Agent = GetAgentFormSafe()
        If percent < 100 Then percent = 100
        If percent > 500 Then percent = 500

        agentForm.ApplyAgentSize(percent)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            Dim agentForm As Form3Agent = GetAgentFormSafe()
            ' Read before applying the new size, so the tick can put the old size back.
            _previewOldScale = agentForm.GetAgentCurrentSizePercent()

            Dim percent As Integer = CInt(Me.NumericUpDown1.Value)
            ApplyScale(percent)

            ' The timer is created once and reused. Calling Stop and then Start restarts the 3000
            ' ms countdown on each click.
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

    Private Sub PreviewTimer_Tick(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If _previewTimer IsNot Nothing Then
                ' A WinForms Timer repeats, so it is stopped here to restore the size only once
                ' per preview.
                _previewTimer.Stop()
            End If
            ApplyScale(_previewOldScale)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Resizes live on every change and swallows errors (such as no agent open), also while Load sets
    ''' the value. While InitializeComponent runs there is no handle yet: it returns, or it would reset
    ''' the agent to 100.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        If Not IsHandleCreated Then Return
        Try
            Dim percent As Integer = CInt(Me.NumericUpDown1.Value)
            ApplyScale(percent)
        Catch
        End Try
    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim agentForm As Form3Agent = GetAgentFormSafe()
            Dim percent As Integer = CInt(NumericUpDown1.Value)

            If percent < 100 Then percent = 100
            If percent > 500 Then percent = 500

            agentForm.ApplyAgentSize(percent)
            ' Unlike the preview, this size is also recorded and is not undone.
            agentForm.RecordAgentSize(percent)
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub


    Private Sub AddtoBeginningBtn_Click(sender As Object, e As EventArgs) Handles AddtoBeginningBtn.Click
        Try
            Dim agentForm As Form3Agent = Form3Agent.Instance
            ' Returns silently instead of throwing the way GetAgentFormSafe does.
            If agentForm Is Nothing OrElse agentForm.IsDisposed Then Exit Sub
            If String.IsNullOrWhiteSpace(agentForm.GetActiveAgentId()) Then Exit Sub

            Dim percent As Integer = CInt(NumericUpDown1.Value)
            If percent < 100 Then percent = 100
            If percent > 500 Then percent = 500

            ' For example, a value of 150 passes "SetSize(150)" to MakeAgentLine, and the same
            ' line is remembered and inserted.
            Dim line As String = agentForm.MakeAgentLine("SetSize(" & CStr(percent) & ")")
            AgentScriptState.Remember(line)
            agentForm.InsertAgentLineAtTop(line)

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub
End Class
