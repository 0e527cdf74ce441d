' Stand-in for the Microsoft Agent server's character object (IAgentCtlCharacterEx), a class here.
' A character file is plain text: first line "[AgentCharacter]", then Key=Value lines naming the
' properties below (Name, Description, ExtraData, GUID, TTSModeID, Version, OriginalWidth,
' OriginalHeight, Speed, Pitch; Balloon.BackColor/BorderColor/ForeColor as OLE colour integers,
' Balloon.FontName/FontSize/FontBold/FontItalic/FontUnderline/FontStrikethru) and one
' "Animation=<name>" line per animation; lines starting with ";" are comments.
' Requests run in order, one at a time; a shown character is a small top-most window with its name,
' its current animation and its balloon text.
Public Class IAgentCtlCharacterEx
    Public Property Name As String = ""
    Public Property Description As String = ""
    Public Property ExtraData As String = ""
    Public Property GUID As String = ""
    Public Property TTSModeID As String = ""
    Public Property Version As String = ""
    Public Property OriginalWidth As Integer = 128
    Public Property OriginalHeight As Integer = 128
    Public Property Speed As Integer = 130
    Public Property Pitch As Integer = 100
    Public ReadOnly Property Balloon As New AgentBalloon()
    Public ReadOnly Property AnimationNames As New List(Of String)

    Private ReadOnly _window As New Form() With {.FormBorderStyle = FormBorderStyle.None, .TopMost = True,
        .ShowInTaskbar = False, .StartPosition = FormStartPosition.Manual}
    Private ReadOnly _label As New Label() With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
    Private ReadOnly _queue As New Queue(Of AgentRequest)
    Private WithEvents _timer As New Timer()
    Private _current As AgentRequest
    Private _animation As String = ""
    Private _said As String = ""
    Private Shared _placed As Integer

    Friend Sub New(path As String)
        Dim lines = File.ReadAllLines(path)
        If lines.Length = 0 OrElse lines(0).Trim() <> "[AgentCharacter]" Then Throw New InvalidDataException("Not an Agent character file: " & path)
        For Each line In lines.Skip(1)
            Dim i = line.IndexOf("="c)
            If i <= 0 OrElse line.StartsWith(";") Then Continue For
            Dim key = line.Substring(0, i).Trim(), value = line.Substring(i + 1).Trim()
            If key = "Animation" Then
                AnimationNames.Add(value)
            ElseIf key.StartsWith("Balloon.") Then
                CallByName(Balloon, key.Substring(8), CallType.Let, value)
            Else
                CallByName(Me, key, CallType.Let, value)
            End If
        Next
        _window.Controls.Add(_label)
        _window.BackColor = ColorTranslator.FromOle(Balloon.BackColor)
        _window.Size = New Size(OriginalWidth, OriginalHeight)
        ' Each new character appears left of the one before, four to a row.
        _window.Location = New Point(Screen.PrimaryScreen.WorkingArea.Right - OriginalWidth - 20 - 150 * (_placed Mod 4), 20)
        _placed += 1
        Refresh()
    End Sub

    Public ReadOnly Property Visible As Boolean
        Get
            Return _window.Visible
        End Get
    End Property
    Public Property Width As Integer
        Get
            Return _window.Width
        End Get
        Set(value As Integer)
            _window.Width = value
        End Set
    End Property
    Public Property Height As Integer
        Get
            Return _window.Height
        End Get
        Set(value As Integer)
            _window.Height = value
        End Set
    End Property
    Public Property Left As Integer
        Get
            Return _window.Left
        End Get
        Set(value As Integer)
            _window.Left = value
        End Set
    End Property
    Public Property Top As Integer
        Get
            Return _window.Top
        End Get
        Set(value As Integer)
            _window.Top = value
        End Set
    End Property

    Public Function Show(Optional fast As Object = Nothing) As AgentRequest
        ' The fast argument is ignored in this stub; in Microsoft Agent a true value shows the
        ' character without playing its Showing animation.
        Return Enqueue(Sub() _window.Show(), 200)
    End Function

    Public Function Hide(Optional fast As Object = Nothing) As AgentRequest
        ' Fast is ignored here too; in Agent a true value hides the character without its Hiding
        ' animation.
        Return Enqueue(Sub() _window.Hide(), 200)
    End Function

    ' An unknown animation throws, as the server does.
    Public Function Play(animation As String) As AgentRequest
        If Not AnimationNames.Contains(animation, StringComparer.OrdinalIgnoreCase) Then Throw New ArgumentException("Unknown animation: " & animation)
        Return Enqueue(Sub() _animation = animation, 1000)
    End Function

    ' The balloon shows the text without its tags; \Map="spoken"="balloon"\ shows its balloon part.
    Public Function Speak(Optional text As Object = Nothing, Optional url As Object = Nothing) As AgentRequest
        ' The url argument is ignored in this stub; in Agent it names a sound file that the
        ' character plays as it speaks.
        Dim shown = Regex.Replace(CStr(If(text, "")), "\\Map=""((?:[^""]|"""")*)""=""((?:[^""]|"""")*)""\\", Function(m) m.Groups(2).Value.Replace("""""", """"))
        shown = Regex.Replace(shown, "\\[A-Za-z]+(=[^\\]*)?\\", "")
        Return Enqueue(Sub() _said = shown, Math.Min(3000, 500 + 40 * shown.Length))
    End Function

    Public Function MoveTo(x As Integer, y As Integer, Optional speed As Object = Nothing) As AgentRequest
        ' The speed argument is ignored and every move takes 300 ms; in Agent it gives the move's
        ' time in milliseconds, and 0 moves the character at once.
        Return Enqueue(Sub() _window.Location = New Point(x, y), 300)
    End Function

    ' Stopped requests end with Status 3 (interrupted).
    Public Sub StopAll(Optional types As Object = Nothing)
        ' The types argument is ignored, so every request stops; in Agent it can limit stopping to
        ' kinds of request such as Play or Speak.
        _timer.Stop()
        For Each r In _queue
            r.Status = 3
        Next
        _queue.Clear()
        If _current IsNot Nothing Then _current.Status = 3
        _current = Nothing
        _animation = "" : _said = ""
        Refresh()
    End Sub

    Friend Sub Close()
        StopAll()
        _window.Dispose()
    End Sub

    Private Function Enqueue(start As Action, ms As Integer) As AgentRequest
        Dim r As New AgentRequest() With {.Start = start, .Duration = ms}
        _queue.Enqueue(r)
        If _current Is Nothing Then NextRequest()
        Return r
    End Function

    Private Sub NextRequest()
        _current = If(_queue.Count > 0, _queue.Dequeue(), Nothing)
        If _current IsNot Nothing Then
            _current.Status = 4
            _current.Start()
            _timer.Interval = _current.Duration
            _timer.Start()
        End If
        Refresh()
    End Sub

    Private Sub _timer_Tick(sender As Object, e As EventArgs) Handles _timer.Tick
        _timer.Stop()
        _current.Status = 0
        _animation = "" : _said = ""
        NextRequest()
    End Sub

    Private Sub Refresh()
        _label.Text = Name & vbCrLf & If(_animation = "", "", "[" & _animation & "]") & vbCrLf & _said
    End Sub
End Class

Public Class AgentBalloon
    Public Property BackColor As Integer = &HE1FFFF
    Public Property BorderColor As Integer
    Public Property ForeColor As Integer
    Public Property FontName As String = "Tahoma"
    Public Property FontSize As Single = 8
    Public Property FontBold As Boolean
    Public Property FontItalic As Boolean
    Public Property FontUnderline As Boolean
    Public Property FontStrikethru As Boolean
End Class

' Status: 0 complete, 2 pending, 3 interrupted (StopAll), 4 in progress.
Public Class AgentRequest
    Public Property Status As Integer = 2
    Friend Start As Action
    Friend Duration As Integer
End Class
