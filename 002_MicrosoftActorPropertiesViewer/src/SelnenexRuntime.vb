Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' Expands inline SELNENEX function calls in text and runs SELNENEX command lines. ExpandFunctions
''' applies a fixed sequence of regex passes. It then hands SELNENEX.Math and SELNENEX.If calls to
''' scanners that match parentheses, and these call ExpandFunctions again on their inner text, so
''' nested calls resolve by recursion. Variables live in one shared, case-insensitive dictionary:
''' TryHandleCommandLine's SetVar fills it, and GetVar, GetVarNum and conditions read it. Actor and
''' agent values are read late-bound through CallByName, and each lookup failure becomes an empty
''' string rather than an exception.
''' </summary>
Public Module SelnenexRuntime
    ''' <summary>
    ''' One generator is shared by Random and Choose, so their values come from a single sequence
    ''' for the life of the process.
    ''' </summary>
    Private ReadOnly _selnenexRandom As New Random()
    ''' <summary>
    ''' Keys ignore case, so SetVar("Score", ...) and GetVar("score") reach the same entry; the
    ''' module holds the values, so they persist for the process lifetime.
    ''' </summary>
    Private ReadOnly _selnenexVars As New Dictionary(Of String, String)(
        StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' Expand all SELNENEX functions in a string.
    ''' </summary>
    Public Function ExpandFunctions(text As String, Optional agentForm As Form3Agent = Nothing, Optional actorForm As Form3 = Nothing, Optional actorControl As Object = Nothing) As String
        ' Null or empty input is returned unchanged, so callers can pass unset text without
        ' checking it first.
        If String.IsNullOrEmpty(text) Then Return text

        ' SELNENEX.Random(min, max)
        text = Regex.Replace(text, "SELNENEX\.Random\(\s*(-?\d+)\s*,\s*(-?\d+)\s*\)",
            Function(m As Match)
                Dim low As Integer = Integer.Parse(m.Groups(1).Value)
                Dim high As Integer = Integer.Parse(m.Groups(2).Value)
                ' Both bounds are inclusive and may come in either order: Random(10, 1) swaps to
                ' low 1 and high 10.
                If high < low Then
                    Dim tmp As Integer = low
                    low = high
                    high = tmp
                End If
                ' Next excludes its upper bound, hence high + 1; for low 1 and high 10 this is
                ' Next(1, 11), which yields 1 through 10.
                Return _selnenexRandom.Next(low, high + 1).ToString()
            End Function, RegexOptions.IgnoreCase)

        ' SELNENEX.GetVar("name")
        text = Regex.Replace(text, "SELNENEX\.GetVar\(\s*""([^""]+)""\s*\)",
            Function(m As Match)
                Dim key As String = m.Groups(1).Value
                ' An unknown name expands to an empty string rather than leaving the call text in
                ' place.
                If _selnenexVars.ContainsKey(key) Then
                    Return _selnenexVars(key)
                End If
                Return ""
            End Function, RegexOptions.IgnoreCase)

        ' These argument-free calls are replaced with strings computed once per ExpandFunctions
        ' call, so several TimeOfDay calls in one text always agree.
        text = Regex.Replace(text, "SELNENEX\.TimeOfDay\(\s*\)", GetTimeOfDay(), RegexOptions.IgnoreCase)
        text = Regex.Replace(text, "SELNENEX\.Username\(\s*\)", Environment.UserName, RegexOptions.IgnoreCase)
        text = Regex.Replace(text, "SELNENEX\.MachineName\(\s*\)", Environment.MachineName, RegexOptions.IgnoreCase)

        ' SELNENEX.FileRead("path")
        text = Regex.Replace(text, "SELNENEX\.FileRead\(\s*""([^""]+)""\s*\)",
            Function(m As Match)
                Try
                    Dim path As String = m.Groups(1).Value
                    ' A missing file or any read error expands to an empty string; a relative path
                    ' resolves against the process's current directory.
                    If File.Exists(path) Then
                        Return File.ReadAllText(path)
                    End If
                    Return ""
                Catch ex As Exception
                    Return ""
                End Try
            End Function, RegexOptions.IgnoreCase)

        ' SELNENEX.GetVarNum("name")
        text = Regex.Replace(text, "SELNENEX\.GetVarNum\(\s*""([^""]+)""\s*\)",
            Function(m As Match)
                Dim key As String = m.Groups(1).Value
                ' A missing or non-numeric value expands to "0"; a numeric value is re-emitted in
                ' invariant form, so a stored " 1,250.50 " becomes "1250.5" and can feed Math or a
                ' numeric If comparison.
                If Not _selnenexVars.ContainsKey(key) Then
                    Return "0"
                End If
                Dim num As Double
                If Double.TryParse(_selnenexVars(key), NumberStyles.Any, CultureInfo.InvariantCulture, num) Then
                    Return num.ToString(CultureInfo.InvariantCulture)
                End If
                Return "0"
            End Function, RegexOptions.IgnoreCase)

        ' Math runs after the variable and file passes, so their results already appear in its
        ' expression. It runs before ActorProp, Choose and AgentProp; those calls inside a Math
        ' call are resolved by its recursive ExpandFunctions call with the same context.
        text = ExpandMathFunctions(text, agentForm, actorForm, actorControl)

        ' SELNENEX.ActorProp("name")
        text = Regex.Replace(text, "SELNENEX\.ActorProp\(\s*""([^""]+)""\s*\)",
            Function(m As Match)
                Dim propName As String = m.Groups(1).Value
                ' A directly passed control takes precedence over the form; with neither, the call
                ' expands to an empty string.
                If actorControl IsNot Nothing Then
                    Return GetActorPropertyFromControl(actorControl, propName)
                ElseIf actorForm IsNot Nothing Then
                    Return GetActorProperty(actorForm, propName)
                End If
                Return ""
            End Function, RegexOptions.IgnoreCase)

        ' SELNENEX.Choose("a", "b", ...)
        text = Regex.Replace(text, "SELNENEX\.Choose\(((?:""[^""]*""|[^"")])*)\)",
            Function(m As Match)
                ' The regex only finds where the call ends; ExtractQuotedArgs then takes each
                ' quoted string from the match and ignores unquoted text, so Choose("hi", 3, "yo")
                ' picks between hi and yo.
                Dim choices As List(Of String) = ExtractQuotedArgs(m.Value)
                If choices.Count = 0 Then
                    Return ""
                End If
                Return choices(_selnenexRandom.Next(choices.Count))
            End Function, RegexOptions.IgnoreCase)

        ' SELNENEX.AgentProp("name")
        text = Regex.Replace(text, "SELNENEX\.AgentProp\(\s*""([^""]+)""\s*\)",
            Function(m As Match)
                Try
                    Dim propName As String = m.Groups(1).Value
                    Dim agentWindow As Form3Agent = agentForm
                    ' Without an explicit window this falls back to Form3Agent.Instance; if that
                    ' is absent or no agent is active, the result is empty.
                    If agentWindow Is Nothing Then
                        agentWindow = Form3Agent.Instance
                    End If
                    If agentWindow Is Nothing Then
                        Return ""
                    End If
                    Dim agent As AgentObjects.IAgentCtlCharacterEx = agentWindow.GetActiveAgent()
                    If agent Is Nothing Then
                        Return ""
                    End If
                    ' Any property named by the script is read late-bound; a bad name throws, and
                    ' the Catch turns that into an empty string.
                    Dim value As Object = CallByName(agent, propName, CallType.Get)
                    If value Is Nothing Then
                        Return ""
                    End If
                    Return value.ToString()
                Catch ex As Exception
                    Return ""
                End Try
            End Function, RegexOptions.IgnoreCase)

        ' If runs last, after the earlier passes have replaced calls across the whole text,
        ' including inside both branches; only If calls nested in the branch not taken are never
        ' evaluated.
        text = ExpandIfFunctions(text, agentForm, actorForm, actorControl)
        Return text
    End Function

    ' SELNENEX.If(condition, then_text, else_text)
    Private Function ExpandIfFunctions(text As String, Optional agentForm As Form3Agent = Nothing, Optional actorForm As Form3 = Nothing, Optional actorControl As Object = Nothing) As String
        Dim token As String = "SELNENEX.If("
        Dim start As Integer = text.IndexOf(token, StringComparison.OrdinalIgnoreCase)
        While start >= 0
            Dim argsStart As Integer = start + token.Length
            Dim depth As Integer = 1
            Dim pos As Integer = argsStart
            Dim inQuotes As Boolean = False
            Dim args As List(Of String)
            Dim result As String

            ' This finds the parenthesis that closes the call and skips parentheses inside quoted
            ' strings, where a doubled quote is an escaped quote. For If(x = "a)", "b", "c"), the
            ' match is the ) after "c".
            While pos < text.Length AndAlso depth > 0
                Dim ch As Char = text(pos)
                If ch = """"c Then
                    If inQuotes AndAlso pos + 1 < text.Length AndAlso text(pos + 1) = """"c Then
                        pos += 1
                    Else
                        inQuotes = Not inQuotes
                    End If
                ElseIf Not inQuotes Then
                    If ch = "("c Then depth += 1
                    If ch = ")"c Then depth -= 1
                End If
                ' When the loop ends, pos is one past the closing ')': the arguments span
                ' argsStart to pos - 2, and the tail after the call starts at pos.
                pos += 1
            End While

            ' Without a closing parenthesis the scan stops, leaving this If call and any later
            ' ones as literal text.
            If depth <> 0 Then Exit While

            args = SplitTopLevelArgs(text.Substring(argsStart, pos - argsStart - 1))
            result = ""
            ' With fewer than three arguments the whole call is removed, because result stays
            ' empty; arguments past the third are ignored.
            If args.Count >= 3 Then
                ' The condition is expanded first so that calls such as GetVar supply values;
                ' doubled quotes are then collapsed so that quoted operands compare by their text.
                Dim condition As String = ExpandFunctions(args(0), agentForm, actorForm, actorControl).Replace("""""", """")
                ' Branch text is unquoted before expansion, and only the chosen branch is
                ' expanded, which resolves any If calls nested in it.
                Dim thenText As String = UnquoteArg(args(1))
                Dim elseText As String = UnquoteArg(args(2))
                If EvaluateCondition(condition) Then
                    result = ExpandFunctions(thenText, agentForm, actorForm, actorControl)
                Else
                    result = ExpandFunctions(elseText, agentForm, actorForm, actorControl)
                End If
            End If

            text = text.Substring(0, start) & result & text.Substring(pos)
            ' The search restarts at the beginning of the rewritten text, because the replacement
            ' shifts every later position.
            start = text.IndexOf(token, StringComparison.OrdinalIgnoreCase)
        End While
        Return text
    End Function

    ''' <summary>
    ''' Splits on commas that sit outside quotes and at parenthesis depth zero, keeping the quote
    ''' characters so UnquoteArg can tell quoted arguments from bare ones. For x &gt; 1, "a, b",
    ''' Math(1,2) this gives three pieces.
    ''' </summary>
    Private Function SplitTopLevelArgs(s As String) As List(Of String)
        Dim args As New List(Of String)()
        Dim current As String = ""
        Dim depth As Integer = 0
        Dim inQuotes As Boolean = False
        For i As Integer = 0 To s.Length - 1
            Dim ch As Char = s(i)
            If ch = """"c Then
                ' Inside a string, a doubled quote is written to the piece as a single quote and
                ' both characters are consumed, so quoting does not toggle.
                If inQuotes AndAlso i + 1 < s.Length AndAlso s(i + 1) = """"c Then
                    current &= ch
                    i += 1
                Else
                    inQuotes = Not inQuotes
                    current &= ch
                End If
            ElseIf Not inQuotes AndAlso ch = "("c Then
                depth += 1
                current &= ch
            ElseIf Not inQuotes AndAlso ch = ")"c Then
                depth -= 1
                current &= ch
            ElseIf Not inQuotes AndAlso depth = 0 AndAlso ch = ","c Then
                args.Add(current.Trim())
                current = ""
            Else
                current &= ch
            End If
        Next
        ' An empty final piece is dropped, so "a,b," gives two arguments; an empty piece in the
        ' middle is kept as an empty string.
        If current.Trim().Length > 0 Then
            args.Add(current.Trim())
        End If
        Return args
    End Function

    ''' <summary>
    ''' Strips one pair of surrounding quotes and collapses doubled quotes inside, so "say ""hi"""
    ''' becomes say "hi"; unwrapped text is only trimmed, and a lone quote character comes back
    ''' unchanged.
    ''' </summary>
    Private Function UnquoteArg(s As String) As String
        Dim t As String = s.Trim()
        If t.Length >= 2 AndAlso t.StartsWith("""") AndAlso t.EndsWith("""") Then
            Return t.Substring(1, t.Length - 2).Replace("""""", """")
        End If
        Return t
    End Function

    Private Function EvaluateCondition(condition As String) As Boolean
        Try
            Dim expr As String = condition.Trim()
            ' Two-character operators come before their one-character prefixes: tried first, ">"
            ' would split "5 >= 3" into "5" and "= 3", and "=" would split it into "5 >" and "3".
            Dim ops As String() = {">=", "<=", "<>", "!=", "==", "=", ">", "<"}
            For Each op As String In ops
                Dim idx As Integer = expr.IndexOf(op, StringComparison.Ordinal)
                ' idx > 0 requires text before the operator, so a condition that starts with an
                ' operator is not split there; only the first occurrence of each operator is used.
                If idx > 0 Then
                    Dim left As String = expr.Substring(0, idx).Trim()
                    Dim right As String = expr.Substring(idx + op.Length).Trim()
                    Dim leftNum As Double
                    Dim rightNum As Double
                    ' When both sides parse as numbers they compare numerically, so "10 > 9" is
                    ' true even though "10" sorts before "9" as text.
                    If Double.TryParse(left, NumberStyles.Any, CultureInfo.InvariantCulture, leftNum) AndAlso
                       Double.TryParse(right, NumberStyles.Any, CultureInfo.InvariantCulture, rightNum) Then
                        Select Case op
                            Case ">="
                                Return leftNum >= rightNum
                            Case "<="
                                Return leftNum <= rightNum
                            Case ">"
                                Return leftNum > rightNum
                            Case "<"
                                Return leftNum < rightNum
                            Case "=", "=="
                                Return leftNum = rightNum
                            Case "<>", "!="
                                Return leftNum <> rightNum
                        End Select
                    Else
                        ' Otherwise only = and <> (and their variants) compare, ignoring case once
                        ' quotes are stripped; a relational operator with a non-numeric side
                        ' returns nothing here, and the loop moves on to the remaining operators.
                        left = UnquoteArg(left)
                        right = UnquoteArg(right)
                        If op = "=" OrElse op = "==" Then
                            Return String.Equals(left, right, StringComparison.OrdinalIgnoreCase)
                        ElseIf op = "<>" OrElse op = "!=" Then
                            Return Not String.Equals(left, right, StringComparison.OrdinalIgnoreCase)
                        End If
                    End If
                End If
            Next
            ' With no operator applied, only the literal true (in any case) counts as true; an
            ' empty condition or "1" gives False.
            Return expr.Equals("true", StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function GetActorProperty(actorForm As Form3, propName As String) As String
        If actorForm Is Nothing Then Return ""
        Try
            ' Resolves the form's current actor control and delegates to it; an exception during
            ' that lookup yields an empty string.
            Return GetActorPropertyFromControl(actorForm.GetCurrentActorControl(), propName)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Function GetActorPropertyFromControl(ctrl As Object, propName As String) As String
        If ctrl Is Nothing Then Return ""
        Try
            ' The trimmed, lowercased name selects an alias, and several aliases map to one
            ' control property: "name" and "CharacterName" both read CharacterName.
            Dim key As String = propName.Trim().ToLowerInvariant()
            Select Case key
                Case "name", "charactername"
                    Return CStr(CallByName(ctrl, "CharacterName", CallType.Get))
                Case "description", "characterdescription"
                    Return CStr(CallByName(ctrl, "CharacterDescription", CallType.Get))
                Case "version", "characterversion"
                    Return CStr(CallByName(ctrl, "CharacterVersion", CallType.Get))
                Case "animationcount", "characteranimationcount"
                    Return CStr(CallByName(ctrl, "CharacterAnimationCount", CallType.Get))
                Case "source", "sourcefile", "file"
                    Return CStr(CallByName(ctrl, "SourceFile", CallType.Get))
                Case "visible"
                    Return CStr(CallByName(ctrl, "Visible", CallType.Get))
                Case "idle", "autoidle", "autoidleenabled"
                    Return CStr(CallByName(ctrl, "AutoIdleEnabled", CallType.Get))
                Case "width"
                    Return CStr(CallByName(ctrl, "Width", CallType.Get))
                Case "height"
                    Return CStr(CallByName(ctrl, "Height", CallType.Get))
                Case "pixelwidth", "nativewidth"
                    Return CStr(CallByName(ctrl, "PixelWidth", CallType.Get))
                Case "pixelheight", "nativeheight"
                    Return CStr(CallByName(ctrl, "PixelHeight", CallType.Get))
                Case "scale", "scalepercent"
                    Return CStr(CallByName(ctrl, "ScalePercent", CallType.Get))
                Case "pickmetext", "pickme"
                    Return CStr(CallByName(ctrl, "PickMeText", CallType.Get))
                Case "x", "left"
                    ' X and Y report the Left and Top of the form containing the control when
                    ' there is one, otherwise the control's own Left and Top; an object that is
                    ' not a Control yields "0".
                    Dim leftControl As Control = TryCast(ctrl, Control)
                    If leftControl IsNot Nothing Then
                        Dim leftForm As Form = leftControl.FindForm()
                        If leftForm IsNot Nothing Then
                            Return leftForm.Left.ToString()
                        End If
                        Return leftControl.Left.ToString()
                    End If
                    Return "0"
                Case "y", "top"
                    Dim topControl As Control = TryCast(ctrl, Control)
                    If topControl IsNot Nothing Then
                        Dim topForm As Form = topControl.FindForm()
                        If topForm IsNot Nothing Then
                            Return topForm.Top.ToString()
                        End If
                        Return topControl.Top.ToString()
                    End If
                    Return "0"
                Case Else
                    ' An unlisted name is passed with its original casing and spacing to a
                    ' late-bound get, so any readable property can be reached; a missing property
                    ' throws, and the Catch returns an empty string.
                    Dim value As Object = CallByName(ctrl, propName, CallType.Get)
                    If value Is Nothing Then
                        Return ""
                    End If
                    Return value.ToString()
            End Select
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Function TryHandleCommandLine(line As String) As Boolean
        ' Returns True whenever the line starts with a known command prefix, even if arguments are
        ' missing or the action fails; False means the line is blank or not such a command. The
        ' prefix match ignores case but allows no leading spaces.
        If String.IsNullOrWhiteSpace(line) Then
            Return False
        End If

        ' SELNENEX.SetVar("name", "value")
        If line.StartsWith("SELNENEX.SetVar(", StringComparison.OrdinalIgnoreCase) Then
            Dim args As List(Of String) = ExtractQuotedArgs(line)
            If args.Count >= 2 Then
                ' The name is taken literally and the value is expanded with no actor or agent
                ' context, so ActorProp gives "" and AgentProp falls back to Form3Agent.Instance;
                ' SetVar("d", "SELNENEX.Random(1, 6)") stores a number, not the call text.
                _selnenexVars(args(0)) = ExpandFunctions(args(1), Nothing, Nothing, Nothing)
            End If
            Return True
        End If

        ' SELNENEX.FileWrite("path", "text")
        If line.StartsWith("SELNENEX.FileWrite(", StringComparison.OrdinalIgnoreCase) Then
            Dim args As List(Of String) = ExtractQuotedArgs(line)
            If args.Count >= 2 Then
                Try
                    ' WriteAllText creates or overwrites the file; a failure shows a message box,
                    ' and the line still counts as handled.
                    File.WriteAllText(args(0), ExpandFunctions(args(1), Nothing, Nothing, Nothing))
                Catch ex As Exception
                    MsgBox("File write failed:" & vbCrLf & args(0))
                End Try
            End If
            Return True
        End If

        ' SELNENEX.StartProcess("target")
        If line.StartsWith("SELNENEX.StartProcess(", StringComparison.OrdinalIgnoreCase) Then
            Dim args As List(Of String) = ExtractQuotedArgs(line)
            If args.Count >= 1 Then
                Try
                    ' The first quoted argument goes to Process.Start unchanged; a failure shows a
                    ' message box, and the line still counts as handled.
                    Process.Start(args(0))
                Catch ex As Exception
                    MsgBox("Could not start process:" & vbCrLf & args(0))
                End Try
            End If
            Return True
        End If

        Return False
    End Function

    Private Function GetTimeOfDay() As String
        Dim hour As Integer = DateTime.Now.Hour
        ' Buckets the local hour: 5–11 is morning, 12–16 afternoon, 17–20 evening and 21–4 night,
        ' so 20:59 is evening and 21:00 is night.
        If hour >= 5 AndAlso hour < 12 Then
            Return "morning"
        ElseIf hour >= 12 AndAlso hour < 17 Then
            Return "afternoon"
        ElseIf hour >= 17 AndAlso hour < 21 Then
            Return "evening"
        Else
            Return "night"
        End If
    End Function

    ''' <summary>
    ''' Collects the contents of each quoted segment in order and discards everything outside
    ''' quotes, including the command name and bare numbers. A doubled quote inside a segment gives
    ''' one quote, an empty pair gives an empty argument, and the text after an unclosed final quote
    ''' is dropped.
    ''' </summary>
    Private Function ExtractQuotedArgs(callText As String) As List(Of String)
        Dim args As New List(Of String)()
        Dim inQuotes As Boolean = False
        Dim current As String = ""
        For i As Integer = 0 To callText.Length - 1
            Dim ch As Char = callText(i)
            If ch = """"c Then
                If inQuotes AndAlso i + 1 < callText.Length AndAlso callText(i + 1) = """"c Then
                    current &= """"
                    i += 1
                Else
                    inQuotes = Not inQuotes
                    If Not inQuotes Then
                        args.Add(current)
                        current = ""
                    End If
                End If
            ElseIf inQuotes Then
                current &= ch
            End If
        Next
        Return args
    End Function

    ' SELNENEX.Math(expression)
    Private Function ExpandMathFunctions(text As String, agentForm As Form3Agent, actorForm As Form3, actorControl As Object) As String
        Dim token As String = "SELNENEX.Math("
        Dim start As Integer = text.IndexOf(token, StringComparison.OrdinalIgnoreCase)
        While start >= 0
            Dim argsStart As Integer = start + token.Length
            Dim depth As Integer = 1
            Dim pos As Integer = argsStart
            ' Parentheses are counted without regard to quotes, unlike the If scanner, so a
            ' parenthesis inside a quoted string changes where the call is taken to end.
            While pos < text.Length AndAlso depth > 0
                If text(pos) = "("c Then depth += 1
                If text(pos) = ")"c Then depth -= 1
                pos += 1
            End While

            ' Without a closing parenthesis the scan stops, leaving this Math call and any later
            ' ones as literal text.
            If depth <> 0 Then Exit While

            Dim expr As String = text.Substring(argsStart, pos - argsStart - 1)
            Try
                expr = expr.Replace("""""", """")
                ' Inner calls are expanded before evaluation, so in
                ' Math(SELNENEX.ActorProp("width") / 2) the width is a number by the time
                ' DataTable.Compute evaluates the expression; Math(2 + 3 * 4) yields 14.
                expr = ExpandFunctions(expr, agentForm, actorForm, actorControl)
                Dim dt As New DataTable()
                Dim result As Object = dt.Compute(expr, "")
                text = text.Substring(0, start) & Convert.ToString(result, CultureInfo.InvariantCulture) & text.Substring(pos)
            Catch ex As Exception
                ' Any expansion or evaluation error replaces the call with "0", so a failing Math
                ' never leaves its call text behind.
                text = text.Substring(0, start) & "0" & text.Substring(pos)
            End Try

            start = text.IndexOf(token, StringComparison.OrdinalIgnoreCase)
        End While
        Return text
    End Function
End Module
