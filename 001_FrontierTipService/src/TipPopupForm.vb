Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

''' <summary>
''' Borderless, topmost popup that draws a rounded balloon with a tail toward a screen point. It
''' closes on a mouse press or when the auto-close timer fires.
''' </summary>
Public Class TipPopupForm
    Inherits Form
    ' ================= Identity =================
    Private _header As String
    Private _body As String
    Private _tipStyle As TipStyle
    Private _targetScreenPoint As Point
    Private _autoCloseMs As Integer
    Private _timer As Timer
    ''' <summary>
    ''' Also used as the top padding and the corner radius of the balloon.
    ''' </summary>
    Private Const GAP_FROM_TARGET As Integer = 10

    ' Preferred arrow direction; we auto-flip to Top/Bottom if needed.
    Private ReadOnly _PreferredArrow As BalloonStyle = BalloonStyle.Square

    ''' <summary>
    ''' Null header or body becomes an empty string. An autoCloseMs of 0 or less creates no timer,
    ''' so the tip stays until clicked.
    ''' </summary>
    Public Sub New(headerText As String, bodyText As String, style As TipStyle, targetScreenPoint As Point, autoCloseMs As Integer)
        _header = If(headerText, "")
        _body = If(bodyText, "")
        _tipStyle = style
        _targetScreenPoint = targetScreenPoint
        _autoCloseMs = autoCloseMs
        ' Window basics
        FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ShowInTaskbar = False
        TopMost = True
        StartPosition = FormStartPosition.Manual

        ' Style basics
        DoubleBuffered = True
        Font = SystemFonts.MessageBoxFont
        BackColor = Color.FromArgb(255, 255, 210) ' classic tip “ivory/yellow”
        ForeColor = Color.Black
        ' Works out to left 12, top 10, right 12, bottom 12. OnPaint places the text from these
        ' values.
        Padding = New Padding(12, GAP_FROM_TARGET, 12, 12)

        ' Optional auto-close
        If _autoCloseMs > 0 Then
            _timer = New Timer()
            _timer.Interval = _autoCloseMs
            AddHandler _timer.Tick, AddressOf OnAutoClose
        End If

        ' Click-away to dismiss
        AddHandler MouseDown, AddressOf AnyClickClose
    End Sub

    '   Auto-size -> position -> region -> start timer 
    Protected Overrides Sub OnShown(e As EventArgs)
        ' Size must be set before PositionNearTarget, which reads Width and Height. The region is
        ' built after positioning because it compares Top and Left with the target point.
        MyBase.OnShown(e)

        ' Compute an initial size by measuring text
        Dim maxTextWidth As Integer = 320
        ' Header and body wrap at 320 px. The header is measured bold to match how OnPaint draws
        ' it.
        Dim headerSize As Size
        Using boldFont As New Drawing.Font(Font, FontStyle.Bold)
            headerSize = TextRenderer.MeasureText(_header, boldFont, New Size(maxTextWidth, 0), TextFormatFlags.WordBreak)
        End Using
        Dim bodySize = TextRenderer.MeasureText(_body, Font, New Size(maxTextWidth, 0), TextFormatFlags.WordBreak)

        ' Width is never under 220. For example, a 300 px wide body gives 300 + 12 + 12 = 324.
        Dim w As Integer = Math.Max(220, Math.Max(headerSize.Width, bodySize.Width) + Padding.Left + Padding.Right)
        ' The extra 18 px is room for the 12 px tail. For example, header 15 and body 45 give 15 +
        ' 6 + 45 + 10 + 12 + 18 = 106.
        Dim h As Integer = headerSize.Height + 6 + bodySize.Height + Padding.Top + Padding.Bottom + 18 ' tail space
        Size = New Size(w, h)

        ' Place near target and keep on-screen
        PositionNearTarget()

        ' Draw balloon path + region
        ApplyRegion()

        ' Start auto-close if configured
        _timer?.Start()
    End Sub

    Private Sub PositionNearTarget()
        Dim wa = Screen.FromPoint(_targetScreenPoint).WorkingArea

        ' for Up/Down balloons, center horizontally on the target.
        Dim centeredX = _targetScreenPoint.X - (Width \ 2)
        Dim desiredX As Integer
        Dim desiredY As Integer

        ' _PreferredArrow is always Square here, so the Else branch sets the position.
        Select Case _PreferredArrow
            Case BalloonStyle.ArrowDown ' balloon above the point
                desiredX = centeredX
                desiredY = _targetScreenPoint.Y - Height - GAP_FROM_TARGET
            Case BalloonStyle.ArrowUp ' balloon below the point
                desiredX = centeredX
                desiredY = _targetScreenPoint.Y + GAP_FROM_TARGET
            Case BalloonStyle.ArrowLeft ' balloon to the right of the point
                desiredX = _targetScreenPoint.X + GAP_FROM_TARGET
                desiredY = _targetScreenPoint.Y - (Height \ 2)
            Case BalloonStyle.ArrowRight ' balloon to the left of the point
                desiredX = _targetScreenPoint.X - Width - GAP_FROM_TARGET
                desiredY = _targetScreenPoint.Y - (Height \ 2)
            Case Else
                ' Fallback: upper-right diagonal
                desiredX = _targetScreenPoint.X + 12
                desiredY = _targetScreenPoint.Y - Height - 12
        End Select

        ' Clamp to screen so the window never draws off monitor
        If desiredX + Width > wa.Right Then desiredX = wa.Right - Width - 4
        If desiredX < wa.Left Then desiredX = wa.Left + 4
        If desiredY + Height > wa.Bottom Then desiredY = wa.Bottom - Height - 4
        If desiredY < wa.Top Then desiredY = wa.Top + 4

        Location = New Point(desiredX, desiredY)
    End Sub

    '==========BALLOON REGION================
    Private Sub ApplyRegion()
        ' Build a region using the same path we draw in OnPaint, except it will ignore smoothing
        Dim rect = New Rectangle(0, 0, Width - 1, Height - 1)
        Dim radius = GAP_FROM_TARGET
        Dim arrowH = 12
        Dim arrowW = 18

        ' Decide vertical direction (same logic as paint)
        ' The tail goes on the bottom edge whenever the form's top lies above the target point. It
        ' goes on the top edge otherwise.
        Dim targetBelow = Me.Top < _targetScreenPoint.Y

        Dim path As New GraphicsPath()
        ' Balloon body = rect minus tail height
        Dim balloonRect = rect
        If targetBelow Then
            ' arrow at bottom
            balloonRect.Height -= arrowH
        Else
            ' arrow at top: move top down by tail height
            balloonRect.Y += arrowH
            balloonRect.Height -= arrowH
        End If

        AddRoundedRect(path, balloonRect, radius)
        Dim localX = _targetScreenPoint.X - Me.Left ' x relative to form
        ' Keeps the tail tip at least radius + 8 = 18 px from either side. For example, a target
        ' left of the form gives localX 18.
        localX = Math.Max(radius + 8, Math.Min(Me.Width - radius - 8, localX))
        ' The tail sits wholly inside the 12 px strip left outside the body. The two figures never
        ' overlap, so the path's fill does not cut a hole.
        If targetBelow Then
            Dim baseY = balloonRect.Bottom
            path.AddPolygon({
                         New Point(localX - arrowW \ 2, baseY),
                         New Point(localX, baseY + arrowH),   ' tip goes beyond body bottom
                         New Point(localX + arrowW \ 2, baseY)
                         })
        Else
            Dim baseY = balloonRect.Top
            path.AddPolygon({
                         New Point(localX - arrowW \ 2, baseY),
                         New Point(localX, baseY - arrowH),   ' tip goes beyond body top
                         New Point(localX + arrowW \ 2, baseY)
                         })
        End If
        ' Outside this region the window is neither drawn nor hit-tested. Only presses inside the
        ' balloon reach AnyClickClose.
        Me.Region = New Region(path)
    End Sub
    'End Balloon Region
    '=========================================

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)

        ' Smoothing is off so the border pixels line up with the hard-edged region.
        e.Graphics.SmoothingMode = SmoothingMode.None
        ' Draw border
        Using p = New Pen(Color.FromArgb(120, 120, 120)), path = GetCurrentPath()
            ' GetCurrentPath must keep the same geometry as ApplyRegion. Otherwise the border
            ' drifts off the clipped edge.
            e.Graphics.DrawPath(p, path)
        End Using

        Dim x = Padding.Left
        Dim y = Padding.Top

        Using bf As New Font(Font, FontStyle.Bold)
            ' Measured against the form's actual text width, which is never narrower than the
            ' width used for sizing.
            Dim headerSize = TextRenderer.MeasureText(_header, bf, New Size(Width - Padding.Left - Padding.Right, 0), TextFormatFlags.WordBreak)
            TextRenderer.DrawText(e.Graphics, _header, bf, New Rectangle(x, y, Width - Padding.Left - Padding.Right, headerSize.Height), ForeColor, TextFormatFlags.WordBreak)
            y += headerSize.Height + 6
        End Using

        ' The remaining height includes the 18 px tail allowance added when sizing.
        Dim br = New Rectangle(x, y, Width - Padding.Left - Padding.Right, Height - y - Padding.Bottom)
        TextRenderer.DrawText(e.Graphics, _body, Font, br, ForeColor, TextFormatFlags.WordBreak)
    End Sub

    Private Function GetCurrentPath() As GraphicsPath
        Dim rect = New Rectangle(0, 0, Width - 1, Height - 1)
        Dim radius = GAP_FROM_TARGET
        Dim arrowH = 12  ' small tail
        Dim arrowW = 18

        Dim targetBelow = (Me.Top < _targetScreenPoint.Y) ' if target ABOVE the form, tail on the TOP edge

        Dim balloonRect = rect
        If targetBelow Then
            ' arrow at bottom
            balloonRect.Height -= arrowH
        Else
            ' arrow at top: move top down by tail height
            balloonRect.Y += arrowH
            balloonRect.Height -= arrowH
        End If

        Dim path As New GraphicsPath()
        AddRoundedRect(path, balloonRect, radius)

        Dim localX = _targetScreenPoint.X - Me.Left ' x relative to form
        localX = Math.Max(radius + 8, Math.Min(Me.Width - radius - 8, localX))

        If targetBelow Then
            Dim baseY = balloonRect.Bottom
            path.AddPolygon({
                         New Point(localX - arrowW \ 2, baseY),
                         New Point(localX, baseY + arrowH),   ' tip goes beyond body bottom
                         New Point(localX + arrowW \ 2, baseY)
                         })
        Else
            Dim baseY = balloonRect.Top
            path.AddPolygon({
                         New Point(localX - arrowW \ 2, baseY),
                         New Point(localX, baseY - arrowH),   ' tip goes beyond body top
                         New Point(localX + arrowW \ 2, baseY)
                         })
        End If

        Return path
    End Function

    ''' <summary>
    ''' Arcs run clockwise from the top-left corner, and GraphicsPath joins them with straight
    ''' edges. The rect must be at least 2 * radius wide and high.
    ''' </summary>
    Private Shared Sub AddRoundedRect(path As GraphicsPath, rect As Rectangle, radius As Integer)
        Dim r = radius * 2
        path.AddArc(rect.X, rect.Y, r, r, 180, 90)
        path.AddArc(rect.Right - r, rect.Y, r, r, 270, 90)
        path.AddArc(rect.Right - r, rect.Bottom - r, r, r, 0, 90)
        path.AddArc(rect.X, rect.Bottom - r, r, r, 90, 90)
        path.CloseFigure()
    End Sub

    Private Sub AnyClickClose(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub OnAutoClose(sender As Object, e As EventArgs)
        ' Stopped first so no further Tick arrives after the form closes.
        _timer.Stop()
        Me.Close()
    End Sub

    ' A click can close the tip before the auto-close timer fires; the timer goes with the form.
    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        _timer?.Dispose()
        MyBase.OnFormClosed(e)
    End Sub

    Private Sub TipPopupForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
