' Converts a line-based character script into another script format by trimming each line, turning
' it with a chain of anchored regular-expression matches, and keeping only the lines that produce
' output. Width assignments emit nothing. Instead they are stored per character name and read back
' when that character's Height line arrives, so Width must come before Height for the two to be
' averaged. That stored state lives on the instance and carries across calls to
' ConvertMashToSelnenex.
Imports System.Collections.Generic
Imports System.Text
Imports System.Text.RegularExpressions

Public Class MashScriptConverter
    ''' <summary>
    ''' Keys are compared ignoring case, so "Genie.Width" and "genie.width" update the same entry.
    ''' Nothing ever clears it.
    ''' </summary>
    Private ReadOnly _widths As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly _heights As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)

    Public Function ConvertMashToSelnenex(ByVal mashScript As String) As String
        Dim output As New StringBuilder()
        ' Both CRLF and lone CR are turned into LF before the split, so files with any of the
        ' three line-ending styles break into the same lines.
        Dim lines As String() = mashScript.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(New Char() {ControlChars.Lf})

        For Each line As String In lines
            Dim cleanLine As String = line.Trim()
            If String.IsNullOrWhiteSpace(cleanLine) Then Continue For

            ' An empty result means the statement is skipped or unknown, and it is dropped without
            ' any error.
            Dim converted As String = ConvertLine(cleanLine)
            If Not String.IsNullOrWhiteSpace(converted) Then
                output.AppendLine(converted)
            End If
        Next

        Return output.ToString()
    End Function

    Private Function ConvertLine(ByVal line As String) As String
        ' Quote-style comments, '#' lines, bracketed section headers, and Option, Dim and Rem
        ' statements all yield an empty result and are removed.
        If line.StartsWith("'") Then Return ""
        If line.StartsWith("#") Then Return ""
        If line.StartsWith("[") AndAlso line.EndsWith("]") Then Return ""
        If line.StartsWith("Option ", StringComparison.OrdinalIgnoreCase) Then Return ""
        If line.StartsWith("Dim ", StringComparison.OrdinalIgnoreCase) Then Return ""
        If line.StartsWith("Rem ", StringComparison.OrdinalIgnoreCase) Then Return ""

        Dim matchColor As Match = Regex.Match(line, "^BGColor\s+""(?<color>[^""]+)""$", RegexOptions.IgnoreCase)
        If matchColor.Success Then
            Return "Background.Color(" & Quote(ConvertColor(matchColor.Groups("color").Value)) & ")"
        End If

        If Regex.IsMatch(line, "^WaitFor\s+Req$", RegexOptions.IgnoreCase) Then
            Return ""
        End If

        ' The request-variable prefix is stripped so the call patterns below still match. For
        ' example, Set Req = Genie.Play "Wave" becomes Genie.Play "Wave".
        line = Regex.Replace(line, "^Set\s+Req\s*=\s*", "", RegexOptions.IgnoreCase).Trim()

        ' A width only records state. A digit string too large for Integer makes Integer.Parse
        ' throw an OverflowException, which ends the whole conversion.
        Dim matchWidth As Match = Regex.Match(line, "^(?<char>\w+)\.Width\s*=\s*(?<value>\d+)$", RegexOptions.IgnoreCase)
        If matchWidth.Success Then
            Dim c As String = matchWidth.Groups("char").Value
            Dim v As Integer = Integer.Parse(matchWidth.Groups("value").Value)
            _widths(c) = v
            Return ""
        End If

        Dim matchHeight As Match = Regex.Match(line, "^(?<char>\w+)\.Height\s*=\s*(?<value>\d+)$", RegexOptions.IgnoreCase)
        If matchHeight.Success Then
            Dim c As String = matchHeight.Groups("char").Value
            Dim v As Integer = Integer.Parse(matchHeight.Groups("value").Value)
            _heights(c) = v

            Dim size As Integer = v
            If _widths.ContainsKey(c) Then
                ' The converting cast rounds halves to even. Width 128 with height 101 gives 229 /
                ' 2.0 = 114.5, which becomes 114, and width 128 with height 100 gives 114. With no
                ' stored width, the height alone is used.
                size = CType((_widths(c) + v) / 2.0, Integer)
            End If

            Return AgentPrefix(c) & ".SetSize(" & size.ToString() & ")"
        End If

        Dim matchTTS As Match = Regex.Match(line, "^(?<char>\w+)\.TTSModeID\s*=\s*""(?<guid>[^""]+)""$", RegexOptions.IgnoreCase)
        If matchTTS.Success Then
            Return AgentPrefix(matchTTS.Groups("char").Value) & ".TTSModeID = " & Quote(matchTTS.Groups("guid").Value)
        End If

        Dim matchMove As Match = Regex.Match(line, "^(?<char>\w+)\.MoveTo\s+(?<x>-?\d+)\s*,\s*(?<y>-?\d+)$", RegexOptions.IgnoreCase)
        If matchMove.Success Then
            Return AgentPrefix(matchMove.Groups("char").Value) & ".MoveTo(" & matchMove.Groups("x").Value & ", " & matchMove.Groups("y").Value & ")"
        End If

        ' The empty parentheses are optional, so both Genie.Show and Genie.Show() produce the same
        ' call.
        Dim matchShow As Match = Regex.Match(line, "^(?<char>\w+)\.Show(?:\(\))?$", RegexOptions.IgnoreCase)
        If matchShow.Success Then
            Return AgentPrefix(matchShow.Groups("char").Value) & ".Show()"
        End If

        Dim matchHide As Match = Regex.Match(line, "^(?<char>\w+)\.Hide(?:\(\))?$", RegexOptions.IgnoreCase)
        If matchHide.Success Then
            Return AgentPrefix(matchHide.Groups("char").Value) & ".Hide()"
        End If

        Dim matchPlaySpace As Match = Regex.Match(line, "^(?<char>\w+)\.Play\s+""(?<anim>[^""]+)""$", RegexOptions.IgnoreCase)
        If matchPlaySpace.Success Then
            Return AgentPrefix(matchPlaySpace.Groups("char").Value) & ".Play(" & Quote(matchPlaySpace.Groups("anim").Value) & ")"
        End If

        Dim matchPlayParen As Match = Regex.Match(line, "^(?<char>\w+)\.Play\(""(?<anim>[^""]+)""\)$", RegexOptions.IgnoreCase)
        If matchPlayParen.Success Then
            Return AgentPrefix(matchPlayParen.Groups("char").Value) & ".Play(" & Quote(matchPlayParen.Groups("anim").Value) & ")"
        End If

        ' The greedy text group runs up to the final quote at the end of the line, so the spoken
        ' text may itself contain quote characters.
        Dim matchSpeakSpace As Match = Regex.Match(line, "^(?<char>\w+)\.Speak\s+""(?<text>.*)""$", RegexOptions.IgnoreCase)
        If matchSpeakSpace.Success Then
            Return AgentPrefix(matchSpeakSpace.Groups("char").Value) & ".Speak(" & Quote(FixSpeechText(matchSpeakSpace.Groups("text").Value)) & ")"
        End If

        Dim matchSpeakParen As Match = Regex.Match(line, "^(?<char>\w+)\.Speak\(""(?<text>.*)""\)$", RegexOptions.IgnoreCase)
        If matchSpeakParen.Success Then
            Return AgentPrefix(matchSpeakParen.Groups("char").Value) & ".Speak(" & Quote(FixSpeechText(matchSpeakParen.Groups("text").Value)) & ")"
        End If

        ' Any line that matches none of the patterns is discarded.
        Return ""
    End Function

    Private Function AgentPrefix(ByVal charName As String) As String
        Return "Agent_" & charName
    End Function

    Private Function Quote(ByVal value As String) As String
        ' Embedded quotes are doubled so the result stays one string literal. For example, a"b
        ' becomes "a""b".
        Return """" & value.Replace("""", """""") & """"
    End Function

    Private Function FixSpeechText(ByVal value As String) As String
        ' Doubled quotes from the old syntax become one quote, which Quote doubles again as script
        ' lines read them: He said ""hi"" becomes "He said ""hi""".
        Return value.Replace("""""", """")
    End Function

    Private Function ConvertColor(ByVal colorValue As String) As String
        ' Matching trims and ignores case, so " #FFFFFF" maps to White. Only these five exact
        ' six-digit values have names; any other value is returned as originally given, untrimmed.
        Select Case colorValue.Trim().ToLowerInvariant()
            Case "#000000"
                Return "Black"
            Case "#ffffff"
                Return "White"
            Case "#ff0000"
                Return "Red"
            Case "#00ff00"
                Return "Green"
            Case "#0000ff"
                Return "Blue"
            Case Else
                Return colorValue
        End Select
    End Function
End Class
