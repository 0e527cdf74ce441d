''' <summary>
''' Lets the user build a line of Agent speech whose spoken words differ from the words shown in the
''' balloon, then sends it to the active character and records it in the script. The speak handler
''' reads the four text boxes and wraps the spoken and balloon parts in a \Map tag. It sends that
''' text to the character returned by Form3Agent.Instance. The example handler cycles through fixed
''' sample sets to fill the same boxes. Speaking needs an open Form3Agent with an active character;
''' otherwise the click does nothing.
''' </summary>
Public Class MapTextAgent
    ''' <summary>
    ''' Starts at -1 so the first example click moves to index 0 and shows the first sample.
    ''' </summary>
    Private _exampleIndex As Integer = -1
    Private ReadOnly _examples() As MapTextExample = New MapTextExample() { _
    New MapTextExample() With {.BeforeText = "Would you like to see my ", .SpokenText = "rez-ooh-may", .BalloonText = "resume", .AfterText = "?"}, _
    New MapTextExample() With {.BeforeText = "", .SpokenText = "super cali fragi listic expi ali docious", .BalloonText = "Supercalifragilisticexpialidocious", .AfterText = ""}, _
    New MapTextExample() With {.BeforeText = "", .SpokenText = "evolution-ary", .BalloonText = "Evolutionary", .AfterText = ""}, _
    New MapTextExample() With {.BeforeText = "", .SpokenText = "too-shay! dar-tanyon!", .BalloonText = "Touche d'Artagnan!", .AfterText = ""}}

    ''' <summary>
    ''' Each field fills one text box of the same name, in the same order the speak handler joins
    ''' them.
    ''' </summary>
    Private Structure MapTextExample
        Dim BeforeText As String
        Dim SpokenText As String
        Dim BalloonText As String
        Dim AfterText As String
    End Structure

    ''' <summary>
    ''' Returns an empty string for Nothing, and otherwise doubles every quote, so a"b becomes a""b.
    ''' </summary>
    Private Shared Function EscapeQuotes(ByVal s As String) As String
        If s Is Nothing Then Return ""
        Return s.Replace(ControlChars.Quote, ControlChars.Quote & ControlChars.Quote)
    End Function

    Private Sub BeforeTextbox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeforeTextbox.TextChanged

    End Sub

    Private Sub SpokenTextbox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpokenTextbox.TextChanged

    End Sub

    Private Sub BalloonTextbox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BalloonTextbox.TextChanged

    End Sub

    Private Sub AfterTextbox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AfterTextbox.TextChanged

    End Sub

    ''' <summary>
    ''' Returns silently if there is no usable form, no active agent id or no character; any other
    ''' failure is shown in a message box instead of being thrown.
    ''' </summary>
    Private Sub SpeakBtnMapText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeakBtnMapText.Click
        Try
            Dim agentForm As Form3Agent = Form3Agent.Instance
            If agentForm Is Nothing OrElse agentForm.IsDisposed Then
                Return
            End If
            Dim activeAgentId As String = agentForm.GetActiveAgentId()
            If String.IsNullOrWhiteSpace(activeAgentId) Then
                Return
            End If
            Dim activeCharacter As AgentObjects.IAgentCtlCharacterEx = agentForm.GetActiveAgent()
            If activeCharacter Is Nothing Then
                Return
            End If

            Dim before As String = BeforeTextbox.Text
            Dim spoken As String = SpokenTextbox.Text
            Dim balloon As String = BalloonTextbox.Text
            Dim after As String = AfterTextbox.Text

            ' The Agent \Map tag speaks the first quoted text and shows the second in the balloon;
            ' quotes inside them are doubled, and this form goes straight to the character.
            Dim speakText As String = before & "\Map=""" & EscapeQuotes(spoken) & """=""" & EscapeQuotes(balloon) & """\" & after
            ' Quotes, the tag's own too, are doubled only for the script copy, because it sits inside
            ' a Speak("...") string literal; say "hi" becomes say ""hi"".
            Dim scriptedLine As String = agentForm.MakeAgentLine("Speak(""" & EscapeQuotes(speakText) & """)")
            ' The line is remembered and added to the script before Speak runs, so it is recorded
            ' even when speaking throws.
            AgentScriptState.Remember(scriptedLine)
            agentForm.AppendAgentLineToScript(scriptedLine)
            ' The request Speak returns is handed to the form's wait method before the handler
            ' finishes.
            Dim request As Object = activeCharacter.Speak(speakText, Nothing)
            agentForm.WaitForAgentRequestPublic(request)
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Steps through the samples in a ring: with four of them, clicks show 0, 1, 2, 3, then 0
    ''' again.
    ''' </summary>
    Private Sub ExampleBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExampleBtn.Click
        If _examples.Length = 0 Then
            Return
        End If
        _exampleIndex += 1
        If _exampleIndex >= _examples.Length Then
            _exampleIndex = 0
        End If
        Dim example As MapTextExample = _examples(_exampleIndex)
        BeforeTextbox.Text = example.BeforeText
        SpokenTextbox.Text = example.SpokenText
        BalloonTextbox.Text = example.BalloonText
        AfterTextbox.Text = example.AfterText
    End Sub

End Class
