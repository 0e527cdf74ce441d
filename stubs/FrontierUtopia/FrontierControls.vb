' Stand-in for the small controls of FrontierUtopia.dll (label, buttons, podium, edit box, cursor overlay):
' each draws its Caption and raises Click; only the members the program uses are here.

Friend Module FrontierDraw
    ' Draws s in r with the control's font and colour; aliased text is drawn without anti-aliasing.
    Sub Text(g As Graphics, c As Control, s As String, r As Rectangle, align As ContentAlignment, wrap As Boolean, aliased As Boolean)
        Dim v = CInt(align)
        Using f As New StringFormat With {.Trimming = StringTrimming.EllipsisWord,
                .Alignment = If((v And &H111) <> 0, StringAlignment.Near, If((v And &H222) <> 0, StringAlignment.Center, StringAlignment.Far)),
                .LineAlignment = If(v < &H10, StringAlignment.Near, If(v < &H100, StringAlignment.Center, StringAlignment.Far))},
              b As New SolidBrush(c.ForeColor)
            If Not wrap Then f.FormatFlags = StringFormatFlags.NoWrap
            g.TextRenderingHint = If(aliased, TextRenderingHint.SingleBitPerPixelGridFit, TextRenderingHint.AntiAliasGridFit)
            g.DrawString(s, c.Font, b, r, f)
        End Using
    End Sub

    ' A bullet button: [padLeft][bullet][padRight][caption], the caption inset by padTop/padBottom.
    Sub BulletButton(g As Graphics, c As Control, round As Boolean, padLeft As Integer, padRight As Integer, padTop As Integer, padBottom As Integer, wrap As Boolean, aliased As Boolean)
        Dim d = Math.Min(16, c.Height - 6), bullet As New Rectangle(padLeft, (c.Height - d) \ 2, d, d)
        g.SmoothingMode = SmoothingMode.AntiAlias
        If round Then
            g.FillEllipse(Brushes.SteelBlue, bullet) : g.DrawEllipse(Pens.Navy, bullet)
        Else
            g.FillRectangle(Brushes.Gold, Rectangle.Inflate(bullet, -3, -3)) : g.DrawRectangle(Pens.DarkGoldenrod, Rectangle.Inflate(bullet, -3, -3))
        End If
        Dim x = bullet.Right + padRight
        Text(g, c, c.Text, New Rectangle(x, padTop, c.Width - x, c.Height - padTop - padBottom), ContentAlignment.MiddleLeft, wrap, aliased)
    End Sub

    Function FitHeight(c As Control, left As Integer, padTop As Integer, padBottom As Integer) As Integer
        Return TextRenderer.MeasureText(c.Text, c.Font, New Size(Math.Max(1, c.Width - left), 0), TextFormatFlags.WordBreak).Height + padTop + padBottom
    End Function
End Module

' A label that draws its Caption (the same as Text).
Public Class FrontierLabelControl
    Inherits UserControl
    Public Property TextAlign As ContentAlignment = ContentAlignment.TopLeft
    Public Property Caption As String
        Get
            Return Text
        End Get
        Set(value As String)
            Text = value
        End Set
    End Property
    Public Sub New()
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub
    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e) : Invalidate()
    End Sub
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        FrontierDraw.Text(e.Graphics, Me, Text, ClientRectangle, TextAlign, True, False)
    End Sub
End Class

' A round bullet button with its Caption beside the bullet; plays its effect sound on Click when sounds are on.
Public Class FrontierCircleButtonControl
    Inherits Control
    Public Enum EffectSoundOption
        None
        General
        Other
        Positive
        XSpeechEffectSelect
        XSpeechEffectSpeak
    End Enum
    Public Property AnimationDelayMs As Integer = 25
    Public Property AutoSizeHeightToText As Boolean
    Public Property EffectSound As EffectSoundOption
    Public Property ImagePaddingLeft As Integer = 6
    Public Property ImagePaddingRight As Integer = 8
    Public Property SnapBackColorToParent As Boolean
    Public Property SoundsEnabled As Boolean
    Public Property TextPaddingBottom As Integer = 3
    Public Property TextPaddingTop As Integer = 3
    Public Property UseAliasedText As Boolean
    Public Property WordWrap As Boolean = True
    Public Property Caption As String
        Get
            Return Text
        End Get
        Set(value As String)
            Text = value
        End Set
    End Property
    Public Overrides Property BackColor As Color
        Get
            Return If(SnapBackColorToParent AndAlso Parent IsNot Nothing, Parent.BackColor, MyBase.BackColor)
        End Get
        Set(value As Color)
            MyBase.BackColor = value
        End Set
    End Property
    Public Sub New()
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor, True)
    End Sub
    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        If AutoSizeHeightToText Then Height = FitHeight(Me, ImagePaddingLeft + 16 + ImagePaddingRight, TextPaddingTop, TextPaddingBottom)
        Invalidate()
    End Sub
    Protected Overrides Sub OnClick(e As EventArgs)
        If SoundsEnabled AndAlso EffectSound <> EffectSoundOption.None Then
            Dim sounds = {SystemSounds.Asterisk, SystemSounds.Beep, SystemSounds.Exclamation, SystemSounds.Question, SystemSounds.Hand}
            sounds(EffectSound - 1).Play()
        End If
        MyBase.OnClick(e)
    End Sub
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        BulletButton(e.Graphics, Me, True, ImagePaddingLeft, ImagePaddingRight, TextPaddingTop, TextPaddingBottom, WordWrap, UseAliasedText)
    End Sub
End Class

' An Office-style balloon button: a small bullet and a word-wrapped Caption in a thin frame.
Public Class FrontierOfficeButtonControl
    Inherits UserControl
    Public Property AnimationDelayMs As Integer = 18
    Public Property AutoSizeHeightToText As Boolean
    Public Property DrawFocusRect As Boolean = True
    Public Property ImagePaddingLeft As Integer = 6
    Public Property ImagePaddingRight As Integer = 8
    Public Property SnapBackColorToParent As Boolean
    Public Property TextPaddingBottom As Integer = 3
    Public Property TextPaddingTop As Integer = 3
    Public Property UseAliasedText As Boolean
    Public Property WordWrap As Boolean = True
    Public Property Caption As String
        Get
            Return Text
        End Get
        Set(value As String)
            Text = value
        End Set
    End Property
    Public Overrides Property BackColor As Color
        Get
            Return If(SnapBackColorToParent AndAlso Parent IsNot Nothing, Parent.BackColor, MyBase.BackColor)
        End Get
        Set(value As Color)
            MyBase.BackColor = value
        End Set
    End Property
    Public Sub New()
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.Selectable, True)
    End Sub
    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        If AutoSizeHeightToText Then Height = FitHeight(Me, ImagePaddingLeft + 16 + ImagePaddingRight, TextPaddingTop, TextPaddingBottom)
        Invalidate()
    End Sub
    Protected Overrides Sub OnEnter(e As EventArgs)
        MyBase.OnEnter(e) : Invalidate()
    End Sub
    Protected Overrides Sub OnLeave(e As EventArgs)
        MyBase.OnLeave(e) : Invalidate()
    End Sub
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
        BulletButton(e.Graphics, Me, False, ImagePaddingLeft, ImagePaddingRight, TextPaddingTop, TextPaddingBottom, WordWrap, UseAliasedText)
        If DrawFocusRect AndAlso ContainsFocus Then ControlPaint.DrawFocusRectangle(e.Graphics, Rectangle.Inflate(ClientRectangle, -2, -2))
    End Sub
End Class

' A large Office-style push button with a centred Caption.
Public Class FrontierBigOfficeButtonControl
    Inherits Control
    Public Property AnimationDelayMs As Integer = 18
    Public Property DrawFocusRect As Boolean = True
    Public Property SnapBackColorToParent As Boolean
    Public Property TextOffsetY As Integer
    Public Property TextPaddingLeft As Integer = 10
    Public Property TextPaddingRight As Integer = 10
    Public Property UseAliasedText As Boolean
    Public Property Caption As String
        Get
            Return Text
        End Get
        Set(value As String)
            Text = value
        End Set
    End Property
    Public Overrides Property BackColor As Color
        Get
            Return If(SnapBackColorToParent AndAlso Parent IsNot Nothing, Parent.BackColor, MyBase.BackColor)
        End Get
        Set(value As Color)
            MyBase.BackColor = value
        End Set
    End Property
    Public Sub New()
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor, True)
    End Sub
    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e) : Invalidate()
    End Sub
    Protected Overrides Sub OnGotFocus(e As EventArgs)
        MyBase.OnGotFocus(e) : Invalidate()
    End Sub
    Protected Overrides Sub OnLostFocus(e As EventArgs)
        MyBase.OnLostFocus(e) : Invalidate()
    End Sub
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim r As New Rectangle(0, 0, Width - 1, Height - 1)
        e.Graphics.DrawRectangle(SystemPens.ControlDarkDark, r)
        e.Graphics.DrawLine(SystemPens.ControlLightLight, 1, 1, Width - 2, 1)
        FrontierDraw.Text(e.Graphics, Me, Text, New Rectangle(TextPaddingLeft, TextOffsetY, Width - TextPaddingLeft - TextPaddingRight, Height), ContentAlignment.MiddleCenter, False, UseAliasedText)
        If DrawFocusRect AndAlso Focused Then ControlPaint.DrawFocusRectangle(e.Graphics, Rectangle.Inflate(ClientRectangle, -3, -3))
    End Sub
End Class

' A podium: a slab in PodiumBackColor with its top face lit and an ExitText button on its front, sized by the ratios.
Public Class FrontierPodiumControl
    Inherits UserControl
    Public Property ButtonHeightRatio As Single = 0.55F
    Public Property ButtonWidthRatio As Single = 0.42F
    Public Property ExitText As String = "EXIT"
    ' When set, the height follows the width: Width * PodiumThicknessRatio, within Min/MaxPodiumHeight.
    Public Property LockHeightToRatio As Boolean
    Public Property MaxButtonSize As Size = New Size(160, 44)
    Public Property MaxPodiumHeight As Integer = 90
    Public Property MinButtonSize As Size = New Size(44, 16)
    Public Property MinPodiumHeight As Integer = 24
    Public Property PadBottomRatio As Single = 0.18F
    Public Property PadRightRatio As Single = 0.1F
    Public Property PodiumBackColor As Color = Color.FromArgb(128, 0, 32)
    Public Property PodiumThicknessRatio As Single = 0.22F
    Public Sub New()
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub
    Private Shared Function Clamp(v As Single, min As Integer, max As Integer) As Integer
        Return Math.Max(min, Math.Min(max, CInt(v)))
    End Function
    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        If LockHeightToRatio Then Height = Clamp(Width * PodiumThicknessRatio, MinPodiumHeight, MaxPodiumHeight)
    End Sub
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g = e.Graphics, ph = Clamp(Height, MinPodiumHeight, MaxPodiumHeight), top = Height - ph
        Using front As New SolidBrush(PodiumBackColor), face As New SolidBrush(ControlPaint.Light(PodiumBackColor))
            g.FillRectangle(front, 0, top, Width, ph)
            g.FillRectangle(face, 0, top, Width, CInt(ph * PodiumThicknessRatio))
        End Using
        Dim bw = Clamp(Width * ButtonWidthRatio, MinButtonSize.Width, MaxButtonSize.Width), bh = Clamp(ph * ButtonHeightRatio, MinButtonSize.Height, MaxButtonSize.Height)
        Dim btn As New Rectangle(Width - CInt(Width * PadRightRatio) - bw, Height - CInt(ph * PadBottomRatio) - bh, bw, bh)
        ControlPaint.DrawButton(g, btn, ButtonState.Normal)
        TextRenderer.DrawText(g, ExitText, Font, btn, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
    End Sub
End Class

' An editable text box; TextChanged comes on typing and on a Text set.
Public Class FrontierEditControl
    Inherits TextBox
End Class

' The real control shows the actor's own mouse cursor. The stand-in stays hidden, so the actor under it shows and gets the mouse.
Public Class FrontierActorCursorControl
    Inherits Control
    Public Sub New()
        Visible = False
    End Sub
End Class
