' Turns script text into ScriptCommand objects, one per non-blank, non-comment line, in script
' order. Each line is tried first as a slot binding, then as an alias-dot-method call whose
' lowercased method name picks the command and its argument parsing. Any line that fits neither,
' names an unknown method or has a bad number makes Parse throw, so no partial list comes back.
Imports System.Text.RegularExpressions
Imports FrontierUtopia

Public Class ScriptParser
    ' Bind: A.Form.ID = 1
    Private Shared ReadOnly RxBind As New Regex(
    "^\s*(?<a>[A-Za-z_]\w*)\.Form\.ID\s*=\s*(?<id>\d+)\s*$",
    RegexOptions.Compiled Or RegexOptions.CultureInvariant
)

    ' Calls: A.ShowActor() / HideActor() / PlayAction(..) with Speak/MoveTo(etc) line formats
    Private Shared ReadOnly RxCall As New Regex(
        "^\s*(?<a>[A-Za-z_]\w*)\.(?<m>[A-Za-z_]\w*)\s*\((?<args>.*)\)\s*$",
        RegexOptions.Compiled Or RegexOptions.CultureInvariant
    )

    Public Function Parse(scriptText As String) As List(Of ScriptCommand)
        Dim commands As New List(Of ScriptCommand)()
        Dim lines() As String = scriptText.Replace(vbCrLf, vbLf).Split(vbLf)
        For Each raw In lines
            Dim line = raw.Trim()
            ' The literal is two backslash characters, since VB strings have no escapes, so a line
            ' such as \\ note is skipped.
            If line.Length = 0 OrElse line.StartsWith("\\") Then Continue For

            Dim mBind = RxBind.Match(line)
            If mBind.Success Then
                Dim bindAlias = mBind.Groups("a").Value

                ' drop actor_ to make binding work nice
                bindAlias = NormalizeAlias(bindAlias)

                Dim id = Integer.Parse(mBind.Groups("id").Value)
                commands.Add(New BindSlotCommand() With {.AliasName = bindAlias, .SlotId = id})
                Continue For
            End If

            ' run methods/commands
            Dim mc = RxCall.Match(line)
            If Not mc.Success Then Throw New Exception("Unrecognized script line: " & line)

            Dim a = mc.Groups("a").Value

            ' again make sure alias is the same
            a = NormalizeAlias(a)

            ' Method names are matched without regard to case, so Speak and SPEAK are the same.
            ' The error below keeps the original spelling.
            Dim meth = mc.Groups("m").Value.ToLowerInvariant()

            Dim args As String = mc.Groups("args").Value.Trim()

            Select Case meth
                Case "showactor"
                    commands.Add(New ShowActorCommand() With {.AliasName = a})
                Case "hideactor"
                    commands.Add(New HideActorCommand() With {.AliasName = a})
                Case "playaction"
                    commands.Add(New PlayActionCommand() With {.AliasName = a, .ActionId = Integer.Parse(args)})
                Case "speak"
                    Dim p = ParseArgs(args)
                    ' Speak needs at least one argument. With empty parentheses p is empty, and
                    ' p(0) throws.
                    Dim txt = Unquote(p(0))
                    Dim ms = 5000 : If p.Count >= 2 Then ms = Integer.Parse(p(1))
                    commands.Add(New SpeakCommand() With {.AliasName = a, .Text = txt, .DurationMs = ms})
                Case "moveto"  ' MoveTo(x,y,ms)
                    Dim p = ParseArgs(args)
                    Dim x = Integer.Parse(p(0)), y = Integer.Parse(p(1))
                    ' The default is 600 here, and DurationMs is always assigned, so parsed
                    ' scripts never get the 450 default on MoveToCommand.
                    Dim d = 600 : If p.Count >= 3 Then d = Integer.Parse(p(2))
                    commands.Add(New MoveToCommand() With {.AliasName = a, .X = x, .Y = y, .DurationMs = d})
                Case "setscale", "scale"
                    Dim p = ParseArgs(args)
                    ' Not clamped here; SetScaleCommand limits it to 10..1000 when it runs.
                    Dim pct = Integer.Parse(p(0))  ' 10..1000
                    commands.Add(New SetScaleCommand() With {.AliasName = a, .Percent = pct})
                Case Else
                    Throw New Exception("Unknown method: " & mc.Groups("m").Value)
            End Select
        Next
        Return commands
    End Function

    Private Shared Function NormalizeAlias(a As String) As String
        If a Is Nothing Then Return ""
        Dim v = a.Trim()
        If v.StartsWith("Actor_", StringComparison.OrdinalIgnoreCase) Then
            v = v.Substring(6).Trim()
        End If
        Return v
    End Function

    ''' <summary>
    ''' Splits on commas that are outside double quotes and keeps the quotes on each item. For
    ''' example, "Hi, you", 3000 gives two items. Empty middle items are kept but a trailing empty
    ''' one is dropped, so a,,b gives three items and a, gives one.
    ''' </summary>
    Friend Shared Function ParseArgs(argBlob As String) As List(Of String)
        Dim items As New List(Of String)()
        Dim cur As String = "", inStr As Boolean = False
        For i = 0 To argBlob.Length - 1
            Dim ch = argBlob(i)
            If ch = """"c Then inStr = Not inStr : cur &= ch : Continue For
            If ch = ","c AndAlso Not inStr Then
                items.Add(cur.Trim()) : cur = "" : Continue For
            End If
            cur &= ch
        Next
        If cur.Trim().Length > 0 Then items.Add(cur.Trim())
        Return items
    End Function

    Friend Shared Function Unquote(s As String) As String
        Dim t = s.Trim()
        ' Strips one pair of outer quotes and turns doubled quotes into one, so "say ""hi"""
        ' becomes say "hi". Text without both outer quotes is only trimmed.
        If t.Length >= 2 AndAlso t.StartsWith("""") AndAlso t.EndsWith("""") Then
            Return t.Substring(1, t.Length - 2).Replace("""""", """")
        End If
        Return t
    End Function

End Class
