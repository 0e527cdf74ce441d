' Stand-in for the Microsoft Agent server (the AgentObjects interop of the Agent control): the Agent
' object with its Characters collection. TTS members live in another file of this Partial class.
Partial Public Class Agent
    Public Property Connected As Boolean
    Public ReadOnly Property Characters As New AgentCharacters()
End Class

Public Class AgentCharacters
    Private ReadOnly _chars As New Dictionary(Of String, IAgentCtlCharacterEx)(StringComparer.OrdinalIgnoreCase)

    Default Public ReadOnly Property Item(characterID As String) As IAgentCtlCharacterEx
        Get
            Return _chars(characterID)
        End Get
    End Property

    ' Throws for a missing or unknown file and for an id already loaded, as the server does.
    Public Sub Load(characterID As String, loadKey As String)
        _chars.Add(characterID, New IAgentCtlCharacterEx(loadKey))
    End Sub

    Public Sub Unload(characterID As String)
        _chars(characterID).Close()
        _chars.Remove(characterID)
    End Sub
End Class
