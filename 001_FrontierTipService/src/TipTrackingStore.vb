''' <summary>
''' Keeps per-tip state in memory as a set of killed ids and a count of shows per id. Killing twice
''' has no extra effect, reviving a live id does nothing, and an id never shown counts as zero.
''' </summary>
Public Class TipTrackingStore
    Private ReadOnly _killed As New HashSet(Of UShort)()
    Private ReadOnly _shownCount As New Dictionary(Of UShort, Integer)()

    Public Function IsKilled(tipId As UShort) As Boolean
        Return _killed.Contains(tipId)
    End Function

    Public Sub Kill(tipId As UShort)
        _killed.Add(tipId)
    End Sub

    Public Sub Revive(tipId As UShort)
        If _killed.Contains(tipId) Then _killed.Remove(tipId)
    End Sub

    Public Function GetShownCount(tipId As UShort) As Integer
        Return If(_shownCount.ContainsKey(tipId), _shownCount(tipId), 0)
    End Function

    Public Sub IncrementShown(tipId As UShort)
        _shownCount(tipId) = GetShownCount(tipId) + 1
    End Sub
End Class
