' Stand-in for FrontierUtopia.dll's FrontierActorControl. The real control runs an actor engine that renders
' .ACT/.ANI characters; this one reads a plain text actor file and draws a placeholder figure with the
' character's name and current action, and spoken text in a balloon.
' Actor file format (stand-in): one Key=Value per line, other lines ignored. Keys: Name (required), Description,
' Version, Width and Height (pixels of the figure at 100%), Actions (comma-separated integer action ids), e.g.
'   Name=Selriro
'   Width=128
'   Actions=1,2,3,31,32
' ShowActor plays action 32 (Show) and HideActor action 31 (Hide). An action lasts about a second; speech lasts
' durationMs, or a time by the text's length. Both end with ActionFinished/SpeakFinished, not when stopped.

Public Class FrontierActorControl
    Inherits Control

    Public Enum ActorDragMode
        Control
        AppWindow
    End Enum

    Public Event ActionFinished(actionId As Integer)
    Public Event SpeakFinished(token As Integer)

    Private _source As String = ""
    Private _action, _token As Integer, _speech As String, _hidden As Boolean, _scale As Integer = 100
    Private ReadOnly _actionTimer As New Timer With {.Interval = 1000}, _speechTimer As New Timer, _random As New Random()
    Private _dragging As Boolean, _dragOrigin, _dragCursor As Point
    Private _sheet As Form

    Public Property AutoIdleEnabled As Boolean
    ' When set, loading a file shows the actor (ShowActor).
    Public Property AutoStart As Boolean
    Public Property DragEnabled As Boolean
    Public Property DragMode As ActorDragMode
    Public Property HideControlWhenHidden As Boolean
    ' SAPI4 speech is not available here; the stand-in only shows the text.
    Public Property OptionalSAPI4 As Boolean
    Public Property Sapi4DefaultModeGuid As String = ""
    ' The sprite colour the real engine keys out; the placeholder figure is drawn on BackColor.
    Public Property TransparencyColor As Color
    Public ReadOnly Property Engine As ActorEngine

    Public Sub New()
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor, True)
        AddHandler _actionTimer.Tick, AddressOf ActionTimer_Tick
        AddHandler _speechTimer.Tick, AddressOf SpeechTimer_Tick
    End Sub

    ' A relative path is taken from the application's folder; "" unloads.
    Public Property SourceFile As String
        Get
            Return _source
        End Get
        Set(value As String)
            Dim full = If(String.IsNullOrEmpty(value), "", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, value))
            Dim loaded = If(full = "", Nothing, New ActorEngine(File.ReadAllLines(full)))
            StopPlayback() : StopSpeaking()
            _Engine = loaded : _source = full
            _hidden = False
            Invalidate()
            If AutoStart AndAlso Engine IsNot Nothing Then ShowActor()
        End Set
    End Property

    Private Function Info(key As String) As String
        Return If(Engine Is Nothing, "", Engine.Item(key))
    End Function
    Public ReadOnly Property CharacterName As String
        Get
            Return Info("Name")
        End Get
    End Property
    Public ReadOnly Property CharacterDescription As String
        Get
            Return Info("Description")
        End Get
    End Property
    Public ReadOnly Property CharacterVersion As String
        Get
            Return Info("Version")
        End Get
    End Property
    Public ReadOnly Property PixelWidth As Integer
        Get
            Return CInt(Val(Info("Width")))
        End Get
    End Property
    Public ReadOnly Property PixelHeight As Integer
        Get
            Return CInt(Val(Info("Height")))
        End Get
    End Property
    Public ReadOnly Property CharacterAnimationCount As Integer
        Get
            Return If(Engine Is Nothing, 0, Engine.Actions.Length)
        End Get
    End Property
    ' The text the Pick Me window shows for the actor: its description.
    Public ReadOnly Property PickMeText As String
        Get
            Return CharacterDescription
        End Get
    End Property

    ' Size of the drawn figure in percent of PixelWidth x PixelHeight.
    Public Property ScalePercent As Integer
        Get
            Return _scale
        End Get
        Set(value As Integer)
            _scale = value : Invalidate()
        End Set
    End Property
    Public Sub SetScale(percent As Integer)
        ScalePercent = percent
    End Sub

    Public Sub PlayAction(actionId As Integer)
        If Engine Is Nothing OrElse Array.IndexOf(Engine.Actions, actionId) < 0 Then
            Throw New ArgumentException("The actor has no action " & actionId & ".", NameOf(actionId))
        End If
        Run(actionId)
    End Sub

    ' Plays a random action of the file.
    Public Sub Animate()
        If Engine IsNot Nothing AndAlso Engine.Actions.Length > 0 Then Run(Engine.Actions(_random.Next(Engine.Actions.Length)))
    End Sub

    Public Sub ShowActor()
        Visible = True : _hidden = False
        Run(32)
    End Sub

    Public Sub HideActor()
        Run(31)
    End Sub

    Private Sub Run(actionId As Integer)
        _action = actionId
        _actionTimer.Stop() : _actionTimer.Start()
        Invalidate()
    End Sub

    Private Sub ActionTimer_Tick(sender As Object, e As EventArgs)
        _actionTimer.Stop()
        Dim id = _action
        If id = 31 Then
            _hidden = True
            If HideControlWhenHidden Then Visible = False
        End If
        If AutoIdleEnabled Then _action = 0
        Invalidate()
        RaiseEvent ActionFinished(id)
    End Sub

    Public Sub StopPlayback()
        _actionTimer.Stop() : _action = 0 : Invalidate()
    End Sub

    ' Shows text in a balloon and returns the token SpeakFinished later carries.
    Public Function Speak(text As String, Optional durationMs As Integer = 0) As Integer
        _token += 1
        _speech = If(text, "")
        _speechTimer.Stop()
        _speechTimer.Interval = If(durationMs > 0, durationMs, 1500 + 60 * _speech.Length)
        _speechTimer.Start()
        Invalidate()
        Return _token
    End Function

    Private Sub SpeechTimer_Tick(sender As Object, e As EventArgs)
        StopSpeaking()
        RaiseEvent SpeakFinished(_token)
    End Sub

    Public Sub StopSpeaking()
        _speechTimer.Stop() : _speech = Nothing : Invalidate()
    End Sub

    ' A small window listing the actor's properties; set Visible to show it.
    Public ReadOnly Property PropertySheet As Form
        Get
            If _sheet Is Nothing OrElse _sheet.IsDisposed Then
                _sheet = New Form With {.Text = "Actor Properties", .FormBorderStyle = FormBorderStyle.FixedToolWindow, .ClientSize = New Size(360, 100), .StartPosition = FormStartPosition.CenterScreen}
                _sheet.Controls.Add(New ListBox With {.Dock = DockStyle.Fill})
            End If
            Dim list = CType(_sheet.Controls(0), ListBox)
            list.Items.Clear()
            list.Items.AddRange({"Name: " & CharacterName, "Description: " & CharacterDescription, "Version: " & CharacterVersion,
                                 "Size: " & PixelWidth & " x " & PixelHeight, "Actions: " & If(Engine Is Nothing, "", String.Join(", ", Engine.Actions)), "File: " & SourceFile})
            Return _sheet
        End Get
    End Property

    ' With DragEnabled a left drag moves the control, or its form when DragMode is AppWindow.
    Private Function DragTarget() As Control
        Return If(DragMode = ActorDragMode.AppWindow, FindForm(), Me)
    End Function
    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        _dragging = DragEnabled AndAlso e.Button = MouseButtons.Left
        If _dragging Then _dragCursor = MousePosition : _dragOrigin = DragTarget().Location
    End Sub
    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        If _dragging Then DragTarget().Location = New Point(_dragOrigin.X + MousePosition.X - _dragCursor.X, _dragOrigin.Y + MousePosition.Y - _dragCursor.Y)
    End Sub
    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        _dragging = False
        MyBase.OnMouseUp(e)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g = e.Graphics
        g.SmoothingMode = SmoothingMode.AntiAlias
        If Engine IsNot Nothing AndAlso Not _hidden Then
            Dim w = Math.Max(20, Math.Min(Width, If(PixelWidth > 0, PixelWidth, Width) * _scale \ 100))
            Dim h = Math.Max(30, Math.Min(Height, If(PixelHeight > 0, PixelHeight, Height) * _scale \ 100))
            Dim head = Math.Min(w, h) \ 3, x = (Width - w) \ 2, y = Height - h
            Dim body As New Rectangle(x + w \ 4, y + head, w \ 2, h - head - 1)
            Dim colors = {Color.SteelBlue, Color.IndianRed, Color.SeaGreen, Color.DarkOrange}
            Using b As New SolidBrush(colors((CharacterName.GetHashCode() And &H7FFFFFFF) Mod colors.Length)), pen As New Pen(Color.Black, 2)
                g.FillEllipse(b, body) : g.DrawEllipse(pen, body)
                Dim armY = If(_actionTimer.Enabled, body.Top, body.Top + body.Height \ 2)
                g.DrawLine(pen, body.Left + 4, body.Top + body.Height \ 3, body.Left - w \ 8, armY)
                g.DrawLine(pen, body.Right - 4, body.Top + body.Height \ 3, body.Right + w \ 8, armY)
                g.FillEllipse(Brushes.Bisque, x + (w - head) \ 2, y, head, head) : g.DrawEllipse(pen, x + (w - head) \ 2, y, head, head)
            End Using
            Dim label = CharacterName & vbLf & If(_action = 0, "Idle", "Action " & _action)
            TextRenderer.DrawText(g, label, Font, body, Color.White, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak)
        End If
        If _speech IsNot Nothing Then
            Dim textSize = TextRenderer.MeasureText(_speech, Font, New Size(Width - 20, 0), TextFormatFlags.WordBreak)
            Dim r As New Rectangle(2, 2, Width - 5, Math.Min(Height \ 2, textSize.Height + 20))
            Using p = FrontierRgnwndControl.BalloonPath(r, FrontierRgnwndControl.DipSideEnum.Bottom, FrontierRgnwndControl.DipStyleEnum.Triangle, 8, 0, 8, 12, 0)
                g.FillPath(Brushes.LightYellow, p) : g.DrawPath(Pens.Black, p)
            End Using
            TextRenderer.DrawText(g, _speech, Font, New Rectangle(8, 6, Width - 16, r.Height - 16), Color.Black, TextFormatFlags.WordBreak Or TextFormatFlags.EndEllipsis)
        End If
    End Sub
End Class

' The loaded actor file. GetActions gives its action ids.
Public Class ActorEngine
    Private ReadOnly _values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Friend ReadOnly Actions As Integer()

    Friend Sub New(lines As String())
        For Each line In lines
            Dim i = line.IndexOf("="c)
            If i > 0 Then _values(line.Substring(0, i).Trim()) = line.Substring(i + 1).Trim()
        Next
        If Not _values.ContainsKey("Name") Then Throw New InvalidDataException("Not an actor file: it has no Name= line.")
        Actions = Array.ConvertAll(Item("Actions").Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries), Function(s) CInt(s.Trim()))
    End Sub

    Friend Function Item(key As String) As String
        Dim value As String = Nothing
        Return If(_values.TryGetValue(key, value), value, "")
    End Function

    Public Function GetActions() As Integer()
        Return CType(Actions.Clone(), Integer())
    End Function
End Class
