' Shows a borderless, topmost balloon tip with a header, body text and an arrow bitmap whose tip
' lands on a given screen point. The constructor stores the text and options and makes Magenta the
' transparency key. OnShown measures the text, builds candidate layouts with ComputeLayout for one
' or more arrow sides, keeps the best one, and sizes and places the window from it. OnPaint then
' draws the rounded balloon, the text and the chosen arrow from the fields OnShown filled in. The
' window closes on a mouse click when that is enabled, or when the optional timer fires.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Public Class TipPopupWindow
    Private Enum Side
        Left = 0
        Right = 1
        Up = 2
        Down = 3
    End Enum


    Private ReadOnly _header As String
    Private ReadOnly _body As String
    ''' <summary>
    ''' Screen point the arrow tip is placed on; it also selects which screen's working area the
    ''' layout must fit.
    ''' </summary>
    Private ReadOnly _targetScreenPoint As Point
    Private ReadOnly _autoCloseMs As Integer
    Private ReadOnly _reserveButtons As Boolean
    Private ReadOnly _preferredArrow As BalloonStyle
    Private ReadOnly _timer As Timer
    Private ReadOnly _headerFont As New Font("Times New Roman", 12, FontStyle.Bold, GraphicsUnit.Point)
    Private ReadOnly _bodyFont As New Font("Times New Roman", 10, FontStyle.Regular, GraphicsUnit.Point)


    Private Const PAD_L As Integer = 10
    Private Const PAD_T As Integer = 8
    Private Const PAD_R As Integer = 10
    Private Const PAD_B As Integer = 8
    Private Const GAP_HEAD_BODY As Integer = 2
    Private Const CORNER As Integer = 6
    Private Const BORDER_THICK As Single = 2.0F
    ''' <summary>
    ''' Blank height added at the bottom of the balloon when reserveButtons is set; text is laid out
    ''' above it.
    ''' </summary>
    Private Const BUTTON_STRIP_H As Integer = 32


    ''' <summary>
    ''' Pixels by which the arrow bitmap overlaps the balloon edge, so the arrow covers the border
    ''' where they meet instead of leaving a gap.
    ''' </summary>
    Private Const OVERLAP As Integer = 6

    Private _side As Side
    ''' <summary>
    ''' Window-relative layout filled in by OnShown and read by OnPaint; until then _arrowBmp is
    ''' Nothing and OnPaint leaves the whole window in the transparency colour.
    ''' </summary>
    Private _balloonRect As Rectangle
    Private _arrowDraw As Point
    Private _arrowBmp As Bitmap

    ''' <summary>
    ''' Returns the pixel of the arrow bitmap that is its tip, at the middle of the edge facing the
    ''' target; for a 20 by 16 right arrow this is (19, 8).
    ''' </summary>
    Private Shared Function TipPointFor(arrowSide As Side, bmp As Bitmap) As Point
        Select Case arrowSide
            Case Side.Right : Return New Point(bmp.Width - 1, bmp.Height \ 2)
            Case Side.Left : Return New Point(0, bmp.Height \ 2)
            Case Side.Up : Return New Point(bmp.Width \ 2, 0)
            Case Else : Return New Point(bmp.Width \ 2, bmp.Height - 1)
        End Select
    End Function

    Public Sub New(headerText As String, bodyText As String, targetScreenPoint As Point, Optional autoCloseMs As Integer = 0, Optional reserveButtons As Boolean = False, Optional preferredArrow As BalloonStyle = BalloonStyle.Square, Optional clickToClose As Boolean = True)
        _header = If(headerText, "")
        _body = If(bodyText, "")
        _targetScreenPoint = targetScreenPoint
        _autoCloseMs = autoCloseMs
        _reserveButtons = reserveButtons
        _preferredArrow = preferredArrow

        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.StartPosition = FormStartPosition.Manual
        Me.DoubleBuffered = True
        ' Every pixel left in exactly this colour is see-through, which gives the balloon and
        ' arrow a non-rectangular outline.
        Me.BackColor = Color.Magenta
        Me.TransparencyKey = Color.Magenta

        If clickToClose Then AddHandler MyBase.MouseDown, AddressOf CloseOnClick

        _timer = New Timer()
        ' When autoCloseMs is zero or negative, the timer is never started: a click closes the window
        ' (with clickToClose), or the caller does.
        If _autoCloseMs > 0 Then
            _timer.Interval = _autoCloseMs
            AddHandler _timer.Tick, AddressOf AutoCloseTick
        End If
    End Sub

    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        Dim reserve As Integer = If(_reserveButtons, BUTTON_STRIP_H, 0)

        Dim balloonW As Integer
        Dim balloonH As Integer
        Using g = Me.CreateGraphics()
            g.TextRenderingHint = TextRenderingHint.SingleBitPerPixelGridFit

            ' Text wraps at 320 pixels. The balloon is as wide as the wider of header and body
            ' plus padding, with a minimum of 220: widths 150 and 300.4 give 301 + 20 = 321. The
            ' height stacks top pad, header, gap, body, bottom pad and the button reserve.
            Dim maxTextW As Integer = 320
            Dim headerSize = g.MeasureString(_header, _headerFont, maxTextW)
            Dim bodySize = g.MeasureString(_body, _bodyFont, maxTextW)

            balloonW = CInt(Math.Ceiling(Math.Max(headerSize.Width, bodySize.Width))) + PAD_L + PAD_R

            If balloonW < 220 Then balloonW = 220

            balloonH = PAD_T + CInt(Math.Ceiling(headerSize.Height)) + GAP_HEAD_BODY + CInt(Math.Ceiling(bodySize.Height)) + PAD_B + reserve
        End Using

        ' Fitting is judged against the working area of the screen containing the target, which
        ' excludes docked bars such as the taskbar.
        Dim wa = Screen.FromPoint(_targetScreenPoint).WorkingArea

        Dim best As LayoutResult = Nothing
        Dim preferred As Side = Nothing
        Dim requestedOrder As Side()

        ' A preferred arrow direction is tried alone and used even if it overflows the screen.
        ' Otherwise the sides are tried in the order right, left, down, up.
        If TryMapPreferred(_preferredArrow, preferred) Then
            requestedOrder = {preferred}
        Else
            requestedOrder = {Side.Right, Side.Left, Side.Down, Side.Up}
        End If

        Dim tried As New List(Of LayoutResult)
        ' The first layout that fits ends the search. If none fits, the one with the least total
        ' overflow wins; on a tie the earlier side stays, because only a strictly higher score
        ' replaces it.
        For Each s In requestedOrder
            Dim layout = ComputeLayout(s, balloonW, balloonH, wa)
            tried.Add(layout)

            If best Is Nothing Then best = layout

            If layout.Score > best.Score Then best = layout

            If requestedOrder.Length > 1 AndAlso layout.Fits Then
                best = layout
                Exit For
            End If
        Next

        ' Each layout read its own arrow bitmap; only the chosen one is kept (Dispose releases it).
        For Each result In tried
            If result IsNot best Then result.ArrowBmp.Dispose()
        Next
        _side = best.Side
        _arrowBmp = best.ArrowBmp
        _balloonRect = best.BalloonRect
        _arrowDraw = best.ArrowDraw
        Me.Size = best.WindowSize
        Me.Location = best.WindowLoc

        ' The timer starts only after the window is sized and placed, so the interval counts from
        ' when the tip appears.
        If _autoCloseMs > 0 Then _timer.Start()
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' One candidate placement: window size and screen location, balloon rectangle and arrow origin
    ''' in window coordinates, and whether it fits, with its score.
    ''' </summary>
    Private NotInheritable Class LayoutResult
        Public Side As Side
        Public ArrowBmp As Bitmap
        Public WindowSize As Size
        Public WindowLoc As Point
        Public BalloonRect As Rectangle
        Public ArrowDraw As Point
        Public Fits As Boolean
        Public Score As Integer
    End Class


    Private Shared Function TryMapPreferred(bs As BalloonStyle, ByRef s As Side) As Boolean
        Select Case bs
            Case BalloonStyle.ArrowLeft : s = Side.Left : Return True
            Case BalloonStyle.ArrowRight : s = Side.Right : Return True
            Case BalloonStyle.ArrowUp : s = Side.Up : Return True
            Case BalloonStyle.ArrowDown : s = Side.Down : Return True
            Case Else : s = Side.Down : Return False
        End Select
    End Function

    Private Shared Function GetArrowBitmap(s As Side) As Bitmap
        Select Case s
            Case Side.Right : Return My.Resources.ArrowRight
            Case Side.Left : Return My.Resources.ArrowLeft
            Case Side.Up : Return My.Resources.ArrowUp
            Case Else : Return My.Resources.ArrowDown
        End Select
    End Function

    ''' <summary>
    ''' Builds the window around the balloon and arrow for one side, then shifts it so the arrow tip
    ''' sits on the target. For Side.Right with a 240 by 100 balloon and a 20 by 16 arrow, the
    ''' window is 254 by 100 and the arrow is drawn at (234, 42). Its tip is then at (253, 50), so
    ''' the window's top-left is the target minus (253, 50).
    ''' </summary>
    Private Function ComputeLayout(s As Side, balloonW As Integer, balloonH As Integer, wa As Rectangle) As LayoutResult
        Dim ar As Bitmap = GetArrowBitmap(s)

        Dim hot As Point = TipPointFor(s, ar)
        Dim winW As Integer
        Dim winH As Integer
        Dim bRect As Rectangle
        Dim aDraw As Point

        ' For left and right arrows, the window grows by the arrow width minus OVERLAP and the two
        ' parts are centred vertically; up and down arrows do the same along the other axis.
        Select Case s
            Case Side.Right
                winW = balloonW + Math.Max(0, ar.Width - OVERLAP)
                winH = Math.Max(balloonH, ar.Height)
                bRect = New Rectangle(0, (winH - balloonH) \ 2, balloonW, balloonH)
                aDraw = New Point(bRect.Right - OVERLAP, (winH - ar.Height) \ 2)
            Case Side.Left
                winW = balloonW + Math.Max(0, ar.Width - OVERLAP)
                winH = Math.Max(balloonH, ar.Height)
                aDraw = New Point(0, (winH - ar.Height) \ 2)
                bRect = New Rectangle(aDraw.X + ar.Width - OVERLAP, (winH - balloonH) \ 2, balloonW, balloonH)
            Case Side.Down
                winW = Math.Max(balloonW, ar.Width)
                winH = balloonH + Math.Max(0, ar.Height - OVERLAP)
                bRect = New Rectangle((winW - balloonW) \ 2, 0, balloonW, balloonH)
                aDraw = New Point((winW - ar.Width) \ 2, bRect.Bottom - OVERLAP)
            Case Else
                winW = Math.Max(balloonW, ar.Width)
                winH = balloonH + Math.Max(0, ar.Height - OVERLAP)
                aDraw = New Point((winW - ar.Width) \ 2, 0)
                bRect = New Rectangle((winW - balloonW) \ 2, aDraw.Y + ar.Height - OVERLAP, balloonW, balloonH)
        End Select

        ' winLoc is the arrow tip's offset inside the window, not a screen position.
        Dim winLoc As New Point(aDraw.X + hot.X, aDraw.Y + hot.Y)
        Dim desiredLoc As New Point(_targetScreenPoint.X - winLoc.X, _targetScreenPoint.Y - winLoc.Y)

        Dim winRect As New Rectangle(desiredLoc, New Size(winW, winH))
        Dim fits As Boolean = wa.Contains(winRect)
        Dim over As Integer = OverflowAmount(winRect, wa)
        ' A fitting layout scores 100000; any other scores minus its overflow, so less overflow
        ' ranks higher.
        Dim score As Integer = If(fits, 100000, -over)

        Return New LayoutResult() With {.Side = s, .ArrowBmp = ar, .WindowSize = New Size(winW, winH), .WindowLoc = desiredLoc, .BalloonRect = bRect, .ArrowDraw = aDraw, .Fits = fits, .Score = score}
    End Function

    ''' <summary>
    ''' Sums how far each edge of r sticks out past wa, so 10 pixels past the left and 5 past the
    ''' bottom give 15; an edge inside counts as 0.
    ''' </summary>
    Private Shared Function OverflowAmount(r As Rectangle, wa As Rectangle) As Integer
        Dim left As Integer = Math.Max(0, wa.Left - r.Left)
        Dim top As Integer = Math.Max(0, wa.Top - r.Top)
        Dim right As Integer = Math.Max(0, r.Right - wa.Right)
        Dim bottom As Integer = Math.Max(0, r.Bottom - wa.Bottom)
        Return left + top + right + bottom
    End Function

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)

        ' Clearing to the key colour makes everything outside the balloon and arrow transparent.
        ' Antialiasing is off for shapes and text so edges are not blended with magenta, which
        ' would leave tinted pixels that no longer match the key exactly and so stay visible.
        e.Graphics.Clear(Color.Magenta)
        e.Graphics.SmoothingMode = SmoothingMode.None
        e.Graphics.PixelOffsetMode = PixelOffsetMode.None
        e.Graphics.TextRenderingHint = TextRenderingHint.SingleBitPerPixelGridFit
        If _arrowBmp Is Nothing Then Return

        Using path As GraphicsPath = BuildRoundedRectPath(_balloonRect, CORNER)
            Using fill As New SolidBrush(Color.FromArgb(255, 255, 210))

                e.Graphics.FillPath(fill, path)
            End Using
            Using pen As New Pen(Color.Black, BORDER_THICK)
                pen.LineJoin = LineJoin.Miter
                ' Inset alignment draws the 2-pixel border inside the path's outline.
                pen.Alignment = PenAlignment.Inset
                e.Graphics.DrawPath(pen, path)
            End Using
        End Using

        Dim reserve As Integer = If(_reserveButtons, BUTTON_STRIP_H, 0)
        Dim textLeft As Integer = _balloonRect.Left + PAD_L
        Dim textTop As Integer = _balloonRect.Top + PAD_T
        ' The balloon width was set from the measured text plus PAD_L and PAD_R, so the text here
        ' wraps no narrower than it did when measured.
        Dim textW As Integer = _balloonRect.Width - PAD_L - PAD_R
        Dim headerSize As SizeF = e.Graphics.MeasureString(_header, _headerFont, textW)
        e.Graphics.DrawString(_header, _headerFont, Brushes.Black, New RectangleF(textLeft, textTop, textW, headerSize.Height))

        Dim bodyTop As Integer = textTop + CInt(Math.Ceiling(headerSize.Height)) + GAP_HEAD_BODY

        ' The body ends above the button reserve, and its height is at least 20 pixels even when
        ' the header leaves less room.
        Dim bodyBottom As Integer = _balloonRect.Bottom - PAD_B - reserve
        Dim bodyH As Integer = Math.Max(20, bodyBottom - bodyTop)

        e.Graphics.DrawString(_body, _bodyFont, Brushes.Black, New RectangleF(textLeft, bodyTop, textW, bodyH))
        ' The arrow is drawn last so it paints over the balloon border along the overlap.
        e.Graphics.DrawImageUnscaled(_arrowBmp, _arrowDraw)
    End Sub

    ''' <summary>
    ''' Adds four quarter arcs with diameter twice the radius, clockwise from the top-left;
    ''' consecutive arcs are joined by straight lines, and CloseFigure closes the left edge.
    ''' </summary>
    Private Shared Function BuildRoundedRectPath(rect As Rectangle, radius As Integer) As GraphicsPath
        Dim path As New GraphicsPath()
        Dim d As Integer = radius * 2
        path.AddArc(rect.X, rect.Y, d, d, 180, 90)
        path.AddArc(rect.Right - d, rect.Y, d, d, 270, 90)
        path.AddArc(rect.Right - d, rect.Bottom - d, d, d, 0, 90)
        path.AddArc(rect.X, rect.Bottom - d, d, d, 90, 90)
        path.CloseFigure()

        Return path
    End Function

    Private Sub CloseOnClick(sender As Object, e As MouseEventArgs)
        Me.Close()
    End Sub
    Private Sub AutoCloseTick(sender As Object, e As EventArgs)
        ' Stopping first keeps the timer from ticking again while the window closes.
        _timer.Stop()
        Me.Close()
    End Sub
    Private Sub TipPopupWindow_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
