' Stand-in for FrontierUtopia.dll's FrontierRgnwndControl: a word balloon (rounded body with a dip on one side)
' that hosts ContentPanel inside its Padding.

Public Class FrontierRgnwndControl
    Inherits UserControl

    Public Enum DipSideEnum
        Top
        Bottom
        Left
        Right
        dsRightBottom
    End Enum

    ' Default, Triangle, dsTriangular: a triangle; Right: a right-angled triangle; Rectangle: a tab; Tinted: a triangle on a tinted body.
    Public Enum DipStyleEnum
        [Default]
        Triangle
        dsTriangular
        Right
        Rectangle
        Tinted
    End Enum

    Private _back As Color = Color.FromArgb(254, 254, 224), _border As Color = Color.Black
    Private _borderWidth As Integer = 1, _radius As Integer = 14, _offset As Integer, _dipHeight As Integer = 10, _baseWidth As Integer = 16, _baseShift As Integer

    Public Property DipSide As DipSideEnum = DipSideEnum.Bottom
    Public Property DipStyle As DipStyleEnum
    Public ReadOnly Property ContentPanel As New Panel With {.Dock = DockStyle.Fill, .BackColor = Color.Transparent, .Name = "ContentPanel"}

    Public Property BalloonBackColor As Color
        Get
            Return _back
        End Get
        Set(value As Color)
            _back = value : Invalidate()
        End Set
    End Property
    Public Property BalloonBorderColor As Color
        Get
            Return _border
        End Get
        Set(value As Color)
            _border = value : Invalidate()
        End Set
    End Property
    Public Property BorderWidth As Integer
        Get
            Return _borderWidth
        End Get
        Set(value As Integer)
            _borderWidth = value : Invalidate()
        End Set
    End Property
    Public Property CornerRadius As Integer
        Get
            Return _radius
        End Get
        Set(value As Integer)
            _radius = value : Invalidate()
        End Set
    End Property
    ' Moves the dip's tip along its side, from the side's middle (from near the right end for dsRightBottom).
    Public Property DipOffset As Integer
        Get
            Return _offset
        End Get
        Set(value As Integer)
            _offset = value : Invalidate()
        End Set
    End Property
    Public Property DipHeight As Integer
        Get
            Return _dipHeight
        End Get
        Set(value As Integer)
            _dipHeight = value : Invalidate()
        End Set
    End Property
    Public Property DipBaseWidth As Integer
        Get
            Return _baseWidth
        End Get
        Set(value As Integer)
            _baseWidth = value : Invalidate()
        End Set
    End Property
    ' Moves the dip's base against its tip.
    Public Property DipBaseShift As Integer
        Get
            Return _baseShift
        End Get
        Set(value As Integer)
            _baseShift = value : Invalidate()
        End Set
    End Property

    Public Sub New()
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        Controls.Add(ContentPanel)
        AddHandler ContentPanel.Click, Sub(s, e) OnClick(e)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        Dim half = BorderWidth \ 2
        Using p = BalloonPath(Rectangle.Inflate(ClientRectangle, -half, -half), DipSide, DipStyle, CornerRadius, DipOffset, DipHeight, DipBaseWidth, DipBaseShift),
              b As Brush = If(DipStyle = DipStyleEnum.Tinted, New LinearGradientBrush(ClientRectangle, Color.White, BalloonBackColor, 90.0F), New SolidBrush(BalloonBackColor))
            e.Graphics.FillPath(b, p)
            If BorderWidth > 0 Then
                Using pen As New Pen(BalloonBorderColor, BorderWidth)
                    e.Graphics.DrawPath(pen, p)
                End Using
            End If
        End Using
    End Sub

    ' The outline of a balloon filling r. It is built with the dip at the bottom, then turned to its side.
    Friend Shared Function BalloonPath(r As Rectangle, side As DipSideEnum, style As DipStyleEnum, radius As Integer, offset As Integer, dipHeight As Integer, baseWidth As Integer, baseShift As Integer) As GraphicsPath
        Dim turned = side = DipSideEnum.Left OrElse side = DipSideEnum.Right
        Dim w = If(turned, r.Height, r.Width) - 1, h = If(turned, r.Width, r.Height) - 1, bottom = h - dipHeight
        Dim d = Math.Max(2, Math.Min(2 * radius, Math.Min(w, bottom)))
        Dim tip = If(side = DipSideEnum.dsRightBottom, w - d, w \ 2) + offset
        Dim bl = tip + baseShift - baseWidth \ 2, br = bl + baseWidth
        Dim p As New GraphicsPath()
        p.AddArc(0, 0, d, d, 180, 90)
        p.AddArc(w - d, 0, d, d, 270, 90)
        p.AddArc(w - d, bottom - d, d, d, 0, 90)
        Select Case style
            Case DipStyleEnum.Rectangle : p.AddLines({New Point(br, bottom), New Point(br, h), New Point(bl, h), New Point(bl, bottom)})
            Case DipStyleEnum.Right : p.AddLines({New Point(br, bottom), New Point(bl, h), New Point(bl, bottom)})
            Case Else : p.AddLines({New Point(br, bottom), New Point(tip, h), New Point(bl, bottom)})
        End Select
        p.AddArc(0, bottom - d, d, d, 90, 90)
        p.CloseFigure()
        Dim m As Matrix
        Select Case side
            Case DipSideEnum.Top : m = New Matrix(1, 0, 0, -1, 0, h)
            Case DipSideEnum.Right : m = New Matrix(0, 1, 1, 0, 0, 0)
            Case DipSideEnum.Left : m = New Matrix(0, 1, -1, 0, h, 0)
            Case Else : m = New Matrix()
        End Select
        m.Translate(r.X, r.Y, MatrixOrder.Append)
        p.Transform(m)
        Return p
    End Function
End Class
