' Stand-in for the Agent server's list of installed text-to-speech engines (SAPI 4 modes).
' It reports the engines listed in CHARS\TTSENGINES.txt beside the program, one per line:
'   ModeID|DisplayName|LanguageID|Gender
' ModeID is the engine mode's GUID, LanguageID a decimal LCID (1033 = English, United States) and
' Gender the SAPI 4 value (0 neutral, 1 female, 2 male). Blank lines are skipped; without the file
' no engines are installed.

Partial Public Class Agent
    Public ReadOnly Property TTSEngines As List(Of TTSEngine)
        Get
            Dim list As New List(Of TTSEngine)
            Dim listFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CHARS", "TTSENGINES.txt")
            If Not File.Exists(listFile) Then Return list
            For Each line As String In File.ReadAllLines(listFile)
                If line.Trim() = "" Then Continue For
                Dim f As String() = line.Split("|"c)
                list.Add(New TTSEngine With {.TTSModeID = f(0).Trim(), .DisplayName = f(1).Trim(), .LanguageID = CInt(f(2)), .Gender = CShort(f(3))})
            Next
            Return list
        End Get
    End Property
End Class

Public Class TTSEngine
    Public Property TTSModeID As String
    Public Property DisplayName As String
    Public Property LanguageID As Integer
    Public Property Gender As Short
End Class
