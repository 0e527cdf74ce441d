Imports AgentObjects

''' <summary>
''' Lists the text-to-speech engines that the Agent server reports.
''' </summary>
Public Class TTSEnginesAgent

    Dim MyAgent As Agent

    Private Sub TTSEnginesAgent_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MyAgent = New Agent
        MyAgent.Connected = True
        Try
            ' Gender is the SAPI 4 value: 0 neutral, 1 female, 2 male.
            For Each engine As TTSEngine In MyAgent.TTSEngines
                ListView1.Items.Add(New ListViewItem(New String() {engine.TTSModeID, engine.DisplayName,
                    New Globalization.CultureInfo(engine.LanguageID).DisplayName, {"Neutral", "Female", "Male"}(engine.Gender)}))
            Next
        Catch ex As Exception
            MessageBox.Show("Error listing TTS engines: " & ex.Message, "TTS Engines", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
