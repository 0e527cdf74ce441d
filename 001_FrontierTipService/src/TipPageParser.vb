' Turns tip-resource text into TipDefinition records keyed by a 16-bit id. ParseTipFile makes two
' passes over the lines. The first collects #define name-to-number pairs. The second finds each
' "NAME TIPS" block, reads flags from the comment on the header line after BEGIN, and gathers the
' quoted strings up to END. Each quoted string is unescaped by UnescapeTipString and then passed
' to ResolveCp, so a "{cp ...}" reference is replaced by text from the optional resolver, and a
' block whose name has no nonzero id is dropped.
Imports System.Text
Imports System.Text.RegularExpressions

Public NotInheritable Class TipPageParser
    Private Sub New()
    End Sub

    ''' <summary>
    ''' A define line holds only a name and a decimal or 0x hex number; anything after the number,
    ''' such as a trailing comment, makes the line fail to match.
    ''' </summary>
    Private Shared ReadOnly ReDefine As New Regex("^\s*#define\s+(?<name>\w+)\s+(?<id>0x[0-9A-Fa-f]+|\d+)\s*$", RegexOptions.Compiled)
    Private Shared ReadOnly ReTipStart As New Regex("^\s*(?<name>\w+)\s+TIPS\b.*$", RegexOptions.Compiled)
    Private Shared ReadOnly ReBegin As New Regex("^\s*BEGIN\s*$", RegexOptions.Compiled)
    Private Shared ReadOnly ReEnd As New Regex("^\s*END\s*$", RegexOptions.Compiled)
    ''' <summary>
    ''' A header line is two numbers, each followed by a comma, with an optional // comment captured
    ''' in group c, e.g. "0, 1, // Style = Hint".
    ''' </summary>
    Private Shared ReadOnly ReHeader As New Regex("^\s*(?<a>0x[0-9A-Fa-f]+|\d+)\s*,\s*(?<b>0x[0-9A-Fa-f]+|\d+)\s*,\s*(//(?<c>.*))?$", RegexOptions.Compiled)
    ''' <summary>
    ''' Captures the text between double quotes, stepping over each backslash pair so that an
    ''' escaped quote does not end the match.
    ''' </summary>
    Private Shared ReadOnly ReQuotedAny As New Regex("""(?<s>(?:\\.|[^""])*)""", RegexOptions.Compiled)

    ''' <summary>
    ''' Defines are all read before any block, so a define may appear after the tip that uses it;
    ''' the result holds at most one definition per id.
    ''' </summary>
    Public Shared Function ParseTipFile(text As String, Optional cpResolver As Func(Of String, String) = Nothing) As Dictionary(Of UInt16, TipDefinition)
        Dim nameToId As New Dictionary(Of String, UInt16)(StringComparer.OrdinalIgnoreCase)

        Dim normalized = text.Replace(vbCrLf, vbLf)
        Dim lines = normalized.Split(New Char() {ChrW(10)}, StringSplitOptions.None)
        For Each ln In lines
            Dim m = ReDefine.Match(ln)
            If m.Success Then
                Dim nm = m.Groups("name").Value
                Dim idText = m.Groups("id").Value.Trim()
                Dim num As Integer
                If idText.StartsWith("0x", StringComparison.OrdinalIgnoreCase) Then
                    ' Hex is read as 32-bit, and the mask below keeps only the low 16 bits, so
                    ' 0x12345 becomes 0x2345. A decimal number past Integer range throws from
                    ' Integer.Parse.
                    num = Convert.ToInt32(idText.Substring(2), 16)
                Else
                    num = Integer.Parse(idText)
                End If
                Dim nid = CUShort(num And &HFFFFI)
                ' Names compare case-insensitively, and the first definition of a name wins.
                If Not nameToId.ContainsKey(nm) Then nameToId.Add(nm, nid)
            End If
        Next

        Dim results As New Dictionary(Of UInt16, TipDefinition)()

        Dim i As Integer = 0
        While i < lines.Length
            Dim tm = ReTipStart.Match(lines(i))
            If Not tm.Success Then
                i += 1
                Continue While
            End If
            Dim tipName As String = tm.Groups("name").Value
            Dim id As UInt16 = 0
            ' An undefined name leaves id at 0; such a block is still read through to END but is
            ' never added to the results.
            If nameToId.ContainsKey(tipName) Then id = nameToId(tipName)
            i += 1
            ' Skips any lines between the TIPS line and BEGIN; if no BEGIN follows, parsing stops
            ' and the results gathered so far are returned.
            While i < lines.Length AndAlso Not ReBegin.IsMatch(lines(i))
                i += 1
            End While
            If i >= lines.Length Then Exit While
            i += 1

            Dim tracking As TipTrackingMode = TipTrackingMode.SimpleTracking
            Dim modality As TipModality = TipModality.AutoTakedown
            Dim style As TipStyle = TipStyle.Plain
            Dim buttons As TipButtons = TipButtons.None
            ' The first line after BEGIN is always taken as the header and consumed, even when it
            ' does not match; the flags change from their defaults only when it matches and
            ' carries a // comment.
            If i < lines.Length Then
                Dim hm = ReHeader.Match(lines(i))
                If hm.Success AndAlso hm.Groups("c").Success Then
                    ParseCommentFlags(hm.Groups("c").Value, tracking, modality, style)
                End If
                i += 1
            End If

            Dim parts As New List(Of String)()
            While i < lines.Length AndAlso Not ReEnd.IsMatch(lines(i))
                Dim L = lines(i)
                ' Text after the first // is dropped before quoted strings are collected.
                Dim c = L.IndexOf("//", StringComparison.Ordinal)
                If c >= 0 Then L = L.Substring(0, c)
                ' Several quoted strings on one line each become a separate part; strings left
                ' empty after unescaping and cp resolution are skipped.
                For Each mm As Match In ReQuotedAny.Matches(L)
                    Dim inner = mm.Groups("s").Value
                    Dim s = UnescapeTipString(inner)
                    s = ResolveCp(s, cpResolver)
                    If s.Length > 0 Then parts.Add(s)
                Next
                i += 1
            End While
            If i < lines.Length AndAlso ReEnd.IsMatch(lines(i)) Then i += 1

            Dim headerText As String
            Dim bodyText As String
            ' With two or more parts, the first is the header and the rest are joined with no
            ' separator: "Save", "Unsaved ", "changes" gives header "Save" and body "Unsaved
            ' changes". With one part, the tip name is the header and the part is the body.
            If parts.Count = 0 Then
                headerText = tipName : bodyText = ""
            ElseIf parts.Count = 1 Then
                headerText = tipName : bodyText = parts(0)
            Else
                headerText = parts(0)
                Dim sb As New StringBuilder()
                For k = 1 To parts.Count - 1
                    sb.Append(parts(k))
                Next
                bodyText = sb.ToString()
            End If
            ' A blank or whitespace-only first part also falls back to the tip name.
            If String.IsNullOrWhiteSpace(headerText) Then headerText = tipName
            If id <> 0 Then
                Dim tipDef As New TipDefinition With {
                    .Name = tipName,
                    .Id = id,
                    .Tracking = tracking,
                    .Modality = modality,
                    .Style = style,
                    .Buttons = buttons,
                    .Header = headerText,
                    .Body = bodyText
                }
                ' The first block seen for an id is kept, and later blocks with the same id are
                ' ignored.
                If Not results.ContainsKey(id) Then results.Add(id, tipDef)
            End If
        End While

        Return results
    End Function

    ''' <summary>
    ''' For a trimmed string like "{cp Greeting}", the text between "{cp " and "}" ("Greeting") is
    ''' passed to the resolver. A missing resolver or a Nothing result yields "", which the caller
    ''' skips. Any other string is returned untrimmed.
    ''' </summary>
    Private Shared Function ResolveCp(s As String, cpResolver As Func(Of String, String)) As String
        Dim t = s.Trim()
        If t.StartsWith("{cp ", StringComparison.OrdinalIgnoreCase) AndAlso t.EndsWith("}", StringComparison.Ordinal) Then
            Dim inner = t.Substring(4, t.Length - 5).Trim()
            If cpResolver IsNot Nothing Then
                Dim resolved = cpResolver(inner)
                If resolved IsNot Nothing Then Return resolved
            End If
            Return ""
        End If
        Return s
    End Function

    ''' <summary>
    ''' Every flag is reassigned, so a comment that names no setting resets it to its default rather
    ''' than keeping the caller's value. Matching is a case-insensitive substring search, which is
    ''' why longer phrases are tested before their prefixes, e.g. "Modal auto takedown" before
    ''' "Modal".
    ''' </summary>
    Private Shared Sub ParseCommentFlags(comment As String, ByRef tracking As TipTrackingMode, ByRef modality As TipModality, ByRef style As TipStyle)
        Dim Cmt = comment.Trim()
        If Cmt.IndexOf("Tracking = None", StringComparison.OrdinalIgnoreCase) >= 0 Then
            tracking = TipTrackingMode.NoTracking
        Else
            tracking = TipTrackingMode.SimpleTracking
        End If
        If Cmt.IndexOf("Modality = Modal auto takedown", StringComparison.OrdinalIgnoreCase) >= 0 Then
            modality = TipModality.ModalAutoTakedown
        ElseIf Cmt.IndexOf("Modality = Modal", StringComparison.OrdinalIgnoreCase) >= 0 Then
            modality = TipModality.Modal
        ElseIf Cmt.IndexOf("Modality = Modeless with dismissal", StringComparison.OrdinalIgnoreCase) >= 0 Then
            modality = TipModality.ModelessDismiss
        ElseIf Cmt.IndexOf("Modality = Modeless", StringComparison.OrdinalIgnoreCase) >= 0 Then
            modality = TipModality.Modeless
        Else
            modality = TipModality.AutoTakedown
        End If
        If Cmt.IndexOf("Style = Error", StringComparison.OrdinalIgnoreCase) >= 0 Then
            style = TipStyle.Error
        ElseIf Cmt.IndexOf("Style = Question", StringComparison.OrdinalIgnoreCase) >= 0 Then
            style = TipStyle.Question
        ElseIf Cmt.IndexOf("Style = Alert", StringComparison.OrdinalIgnoreCase) >= 0 Then
            style = TipStyle.Alert
        ElseIf Cmt.IndexOf("Style = Hint", StringComparison.OrdinalIgnoreCase) >= 0 Then
            style = TipStyle.Hint
        Else
            style = TipStyle.Plain
        End If
    End Sub

    ''' <summary>
    ''' Decodes C-style escapes. An unrecognized escape such as \q, or a backslash at the very end,
    ''' is copied through as a literal backslash followed by the next character.
    ''' </summary>
    Private Shared Function UnescapeTipString(s As String) As String
        Dim sb As New StringBuilder()
        Dim i As Integer = 0
        While i < s.Length
            If s(i) = "\"c AndAlso i + 1 < s.Length Then
                Dim n = s(i + 1)
                ' \0 is dropped on its own, so \012 yields the literal text "12"; only digits 1 to
                ' 7 start an octal escape.
                If n = "0"c Then
                    i += 2 : Continue While
                ElseIf n = "r"c Then
                    sb.Append(vbCr) : i += 2 : Continue While
                ElseIf n = "n"c Then
                    sb.Append(vbLf) : i += 2 : Continue While
                ElseIf n = "t"c Then
                    sb.Append(vbTab) : i += 2 : Continue While
                ElseIf n = "\"c Then
                    sb.Append("\"c) : i += 2 : Continue While
                ElseIf n = """"c Then
                    sb.Append(""""c) : i += 2 : Continue While
                ElseIf n = "x"c OrElse n = "X"c Then
                    ' \x takes exactly two hex digits, so \x41 gives "A". With fewer than two
                    ' characters after it, or two that are not hex digits, the backslash stays literal.
                    Dim v As Integer
                    If i + 3 < s.Length AndAlso Integer.TryParse(s.Substring(i + 2, 2), Globalization.NumberStyles.AllowHexSpecifier, Nothing, v) Then
                        sb.Append(ChrW(v))
                        i += 4
                        Continue While
                    End If
                ElseIf n >= "1"c AndAlso n <= "7"c Then
                    ' Reads up to three octal digits, so \101 gives "A"; \8 and \9 stay literal.
                    Dim j = i + 1
                    Dim oct As New StringBuilder()
                    While j < s.Length AndAlso oct.Length < 3 AndAlso s(j) >= "0"c AndAlso s(j) <= "7"c
                        oct.Append(s(j)) : j += 1
                    End While
                    Dim v = Convert.ToInt32(oct.ToString(), 8)
                    sb.Append(ChrW(v))
                    i = j
                    Continue While
                End If
            End If
            sb.Append(s(i)) : i += 1
        End While
        ' Removes NUL characters produced by escapes such as \x00.
        Return sb.ToString().Replace(ChrW(0), "")
    End Function
End Class
