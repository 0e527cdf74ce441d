''' <summary>
''' Shows a TipPopupWindow whose arrow tip sits on the centre of a control.
''' </summary>
Public Class FrontierTip
    Public Shared Sub Show(header As String, body As String, target As Control, style As BalloonStyle, autoCloseMs As Integer, reserveButtons As Boolean, closeOnClick As Boolean)
        Dim centre = target.PointToScreen(New Point(target.Width \ 2, target.Height \ 2))
        Dim w As New TipPopupWindow(header, body, centre, autoCloseMs, reserveButtons, style, closeOnClick)
        w.Show()
    End Sub
End Class
