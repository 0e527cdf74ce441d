' Decides whether a tip may appear and shows it as a popup balloon. Definitions keyed by id are
' either passed in or parsed from a file, and a tracking store records kills and show counts.
' ShowTip and TriggerTip both run InternalShow, which checks the id, finds the target's screen
' point, picks an auto-close delay from the modality and opens a TipPopupForm.
Imports System.IO
Imports System.Drawing
Imports System.Windows.Forms

Public Class TipService
    Private ReadOnly _tips As Dictionary(Of UShort, TipDefinition)
    Private ReadOnly _tracking As TipTrackingStore

    Public Sub New(tips As Dictionary(Of UShort, TipDefinition), tracking As TipTrackingStore)
        _tips = tips
        _tracking = tracking
    End Sub

    ''' <summary>
    ''' Each loaded service starts with a fresh tracking store, so kills and counts begin empty.
    ''' </summary>
    Public Shared Function LoadFromTipFile(path As String) As TipService
        Dim text = File.ReadAllText(path)
        Dim tips = TipPageParser.ParseTipFile(text, Nothing)
        Return New TipService(tips, New TipTrackingStore())
    End Function

    ''' <summary>
    ''' True only when the id is defined and not killed; show counts are not consulted.
    ''' </summary>
    Public Function FTestTip(tipId As UShort) As Boolean
        If Not _tips.ContainsKey(tipId) Then Return False
        If _tracking.IsKilled(tipId) Then Return False
        Return True
    End Function

    Public Sub KillTip(tipId As UShort)
        _tracking.Kill(tipId)
    End Sub

    Public Sub ReviveTip(tipId As UShort)
        _tracking.Revive(tipId)
    End Sub

    Public Sub ShowTip(tipId As UShort, parent As IWin32Window, pointTo As Rectangle)
        InternalShow(tipId, parent, pointTo, triggerOnly:=False)
    End Sub

    Public Sub TriggerTip(tipId As UShort, parent As IWin32Window, pointTo As Rectangle)
        InternalShow(tipId, parent, pointTo, triggerOnly:=True)
    End Sub

    Private Sub InternalShow(tipId As UShort, parent As IWin32Window, pointTo As Rectangle, triggerOnly As Boolean)
        If Not _tips.ContainsKey(tipId) Then Return
        Dim def = _tips(tipId)
        If _tracking.IsKilled(tipId) Then Return

        If def.Tracking <> TipTrackingMode.NoTracking Then
            ' With tracking on, a trigger shows a tip only once, while ShowTip ignores the count.
            If triggerOnly AndAlso _tracking.GetShownCount(tipId) > 0 Then Return
        End If

        ' Translate target rectangle to screen point (center of rect)
        Dim hwnd As IntPtr = IntPtr.Zero
        If parent IsNot Nothing Then hwnd = parent.Handle
        ' Center of pointTo, e.g. Left 10 and Width 30 give X 25; without a parent it is used
        ' directly as a screen point.
        Dim targetClient As Point = New Point(pointTo.Left + pointTo.Width \ 2, pointTo.Top + pointTo.Height \ 2)
        Dim targetScreen As Point = targetClient
        If hwnd <> IntPtr.Zero Then targetScreen = Control.FromHandle(hwnd).PointToScreen(targetClient)

        Dim autoCloseMs As Integer = 0
        ' Both AutoTakedown kinds close after 4500 ms, and every other modality stays open until
        ' clicked.
        Select Case def.Modality
            Case TipModality.AutoTakedown, TipModality.ModalAutoTakedown
                autoCloseMs = 4500
            Case Else
                autoCloseMs = 0
        End Select

        Dim form As New TipPopupForm(def.Header, def.Body, def.Style, targetScreen, autoCloseMs)

        ' A dialog blocks until closed and is then disposed; a modeless form stays open.
        If def.Modality = TipModality.Modal OrElse def.Modality = TipModality.ModalAutoTakedown Then
            _tracking.IncrementShown(tipId)
            form.ShowDialog(parent)
            form.Dispose()
        Else
            _tracking.IncrementShown(tipId)
            form.Show(parent)
        End If
    End Sub
End Class
