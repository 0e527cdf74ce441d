' Library 001: tip file parser, TipService, FrontierTip.
Public Class TipServiceTests
    Implements IDisposable

    ''' <summary>
    ''' Lines are joined with CRLF here, while Block uses LF, so the parser is exercised with both
    ''' line endings.
    ''' </summary>
    Private Shared Function Parse(ParamArray lines As String()) As Dictionary(Of UShort, TipDefinition)
        Return TipPageParser.ParseTipFile(String.Join(vbCrLf, lines))
    End Function

    Private Shared Function Block(name As String, header As String, ParamArray body As String()) As String
        Return String.Join(vbLf, {name & " TIPS", "BEGIN", header}.Concat(body).Concat({"END"}))
    End Function

    Private Shared Function Open(Of T As Form)() As List(Of T)
        ' Five DoEvents passes let newly shown or closed popups settle before OpenForms is read.
        For k = 1 To 5 : Application.DoEvents() : Next
        Return Application.OpenForms.OfType(Of T)().ToList()
    End Function

    Private Shared Function Service(ParamArray lines As String()) As TipService
        Dim f = Path.GetTempFileName()
        File.WriteAllLines(f, lines)
        Return TipService.LoadFromTipFile(f)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit calls Dispose after each test, so popups and host forms left by one test do not
        ' affect the next test's Open counts.
        For Each f In Application.OpenForms.OfType(Of Form)().Where(Function(x) TypeOf x Is TipPopupForm OrElse TypeOf x Is TipPopupWindow OrElse x.Text = "tiphost").ToList()
            f.Close()
        Next
    End Sub

    Private Shared Function Host(target As Control) As Form
        ' A fixed manual position and client size give the host predictable screen coordinates for
        ' the position tests.
        Dim h As New Form With {.Text = "tiphost", .StartPosition = FormStartPosition.Manual, .Location = New Point(30, 200), .ClientSize = New Size(300, 200)}
        h.Controls.Add(target)
        h.Show()
        Return h
    End Function

    <Fact>
    Public Sub ParsesDefinesBlocksFlagsAndStrings()
        ' 0x0002 gives key 2; the escaped quotes become plain quotes, \n becomes a line feed, and
        ' {cp who} disappears because no resolver is given.
        Dim tips = Parse("#define IDT_SAVE 0x0002", Block("IDT_SAVE", "0, 0, // Tracking = None, Modality = Modeless, Style = Alert", """Saving""", """Saved \""every\"" minute.\n""", """{cp who}"""))
        Dim t = tips(2)
        Assert.Equal({"IDT_SAVE", "Saving", "Saved ""every"" minute." & vbLf},
                     {t.Name, t.Header, t.Body})
        Assert.Equal({TipTrackingMode.NoTracking, TipModality.Modeless, TipStyle.Alert}, New Object() {t.Tracking, t.Modality, t.Style})
    End Sub

    <Fact>
    Public Sub IdsKeepLow16BitsFirstNameWinsAndDefineMayFollow()
        ' 0x12345 keeps only its low 16 bits, 0x2345 = 9029; the block named "tip" matches TIP
        ' regardless of case, the later "Tip 7" loses to the first name, and a define after the
        ' block still applies.
        Dim tips = Parse(Block("tip", "0, 0,", """x"""), "#define TIP 0x12345", "#define Tip 7")
        Assert.Equal({CUShort(9029)}, tips.Keys.ToArray())
    End Sub

    <Fact>
    Public Sub UndefinedTipsAreDroppedAndFirstBlockPerIdIsKept()
        ' A and B share id 5; C has no define and is dropped; A's block comes first for id 5, so
        ' its body "a" is kept.
        Dim tips = Parse("#define A 5", "#define B 5", Block("C", "0,0,", """c"""), Block("A", "0,0,", """a"""), Block("B", "0,0,", """b"""))
        Assert.Equal("a", tips.Single().Value.Body)
    End Sub

    <Fact>
    Public Sub HeaderAndBodyDependOnTheNumberOfStrings()
        ' With no strings, the header is the tip name and the body is empty; with one string (the
        ' one on the header line is ignored), the name is the header and the string is the body;
        ' with more, the first string is the header and the rest are joined without separators.
        Dim tips = Parse("#define A 1", "#define B 2", "#define C 3", Block("A", "0,0,"), Block("B", "0,0, ""ignored""", """one"""),
                         Block("C", "0,0,", """Head""", """Line one """, """two"""))
        Assert.Equal({"A", "", "B", "one", "Head", "Line one two"},
                     {tips(1).Header, tips(1).Body, tips(2).Header, tips(2).Body, tips(3).Header, tips(3).Body})
    End Sub

    <Fact>
    Public Sub CommentFlagsPreferLongerPhrasesAndDefaultWithoutComment()
        ' Flag words match regardless of case, and "modal auto takedown" beats the shorter
        ' "modal". Without a comment the defaults are AutoTakedown, Plain and SimpleTracking.
        Dim tips = Parse("#define A 1", "#define B 2", "#define C 3",
                         Block("A", "0, 0, // modality = modal auto takedown, Style = Error"),
                         Block("B", "0, 0, // Modality = Modeless with dismissal, Style = Question"),
                         Block("C", "0, 0"))
        Assert.Equal(New Object() {TipModality.ModalAutoTakedown, TipStyle.Error, TipModality.ModelessDismiss, TipStyle.Question,
                                   TipModality.AutoTakedown, TipStyle.Plain, TipTrackingMode.SimpleTracking},
                     New Object() {tips(1).Modality, tips(1).Style, tips(2).Modality, tips(2).Style, tips(3).Modality, tips(3).Style, tips(3).Tracking})
    End Sub

    <Fact>
    Public Sub EscapesExpandAndUnknownOrShortOnesStayLiteral()
        ' \x41 and the octal \101 both give A, \t gives a tab, \\ gives one backslash, the unknown
        ' \z stays as written, and \x4 with one digit stays literal.
        Dim tips = Parse("#define A 1", Block("A", "0,0,", """\x41\101\0B\t\\\z\x4"""))
        Assert.Equal("AAB" & vbTab & "\\z\x4", tips(1).Body)
    End Sub

    <Fact>
    Public Sub CommentsCutStringsAndCpStringsResolveOrVanish()
        ' The // after "keep " cuts the rest of that line, {cp who} resolves to Ann, and {cp none}
        ' resolves to Nothing, so it adds no text.
        Dim tips = TipPageParser.ParseTipFile("#define A 1" & vbLf & Block("A", "0,0,", """H""", """keep "" // ""dropped""", """{cp who}""", """{cp none}"""),
                                              Function(k) If(k = "who", "Ann", Nothing))
        Assert.Equal("keep Ann", tips(1).Body)
    End Sub

    <Fact>
    Public Sub LoadedTipTriggersOnlyOnce()
        Dim svc = Service("#define IDT_HI 1", "IDT_HI TIPS", "BEGIN", "0, 0, // Modality = Modeless", """Hi""", """Body""", "END")
        Dim h = Host(New Button())
        ' The second trigger for the same id must not open another popup.
        svc.TriggerTip(1, h, New Rectangle(10, 10, 20, 20))
        svc.TriggerTip(1, h, New Rectangle(10, 10, 20, 20))
        Assert.Single(Open(Of TipPopupForm)())
    End Sub

    <Fact>
    Public Sub KillHidesAndReviveRestoresATip()
        Dim svc = Service("#define A 1", Block("A", "0,0, // Modality = Modeless", """x"""))
        ' After KillTip, ShowTip shows nothing, and FTestTip is False both for the killed id 1 and
        ' for id 2, which has no define.
        svc.KillTip(1)
        svc.ShowTip(1, Nothing, New Rectangle(100, 100, 0, 0))
        Assert.Equal({False, False}, {svc.FTestTip(1), svc.FTestTip(2)})
        Assert.Empty(Open(Of TipPopupForm)())
        svc.ReviveTip(1)
        Assert.True(svc.FTestTip(1))
    End Sub

    <Fact>
    Public Sub ShowTipRepeatsAndNoTrackingTriggersRepeat()
        Dim svc = Service("#define A 1", "#define B 2", Block("A", "0,0, // Modality = Modeless", """a"""),
                          Block("B", "0,0, // Tracking = None, Modality = Modeless", """b"""))
        ' Two rounds give four popups: ShowTip shows every time, and TriggerTip repeats when
        ' Tracking is None.
        For k = 1 To 2
            svc.ShowTip(1, Nothing, New Rectangle(100, 100, 0, 0))
            svc.TriggerTip(2, Nothing, New Rectangle(100, 100, 0, 0))
        Next
        Assert.Equal(4, Open(Of TipPopupForm)().Count)
    End Sub

    <Fact>
    Public Sub ShowTipPointsAtTheRectangleCentreInParentClientCoordinates()
        Dim svc = Service("#define A 1", Block("A", "0,0, // Modality = Modeless", """a"""))
        Dim h = Host(New Button())
        ' The rectangle's centre is (200+50, 40+15) = (250, 55) in the host's client coordinates.
        svc.ShowTip(1, h, New Rectangle(200, 40, 100, 30))
        ' With room above, the popup sits up and to the right of the point: 12 px right of it.
        Assert.Equal(h.PointToScreen(New Point(250, 55)).X + 12, Open(Of TipPopupForm)().Single().Left)
    End Sub

    <Fact>
    Public Sub FrontierTipPointsAtTheControlCentre()
        ' The button's centre in its own coordinates is (80/2, 30/2) = (40, 15).
        Dim b As New Button With {.Location = New Point(10, 20), .Size = New Size(80, 30)}
        Host(b)
        FrontierTip.Show("Refresh list", "This button refreshes the lists.", b, BalloonStyle.BottomCenter, 0, False, True)
        Dim w = Open(Of TipPopupWindow)().Single()
        ' Right of the point does not fit on screen, so the arrow is on the left and its tip is pixel 0.
        Assert.Equal(b.PointToScreen(New Point(40, 15)), New Point(w.Left, w.Top + w.Height \ 2))
        ' An arrow style is kept even where it does not fit.
        w.Close()
        ' ArrowRight is kept even though it does not fit, so the popup's right edge sits on the
        ' point and its left edge goes off screen.
        FrontierTip.Show("Tip", "Body", b, BalloonStyle.ArrowRight, 0, False, True)
        w = Open(Of TipPopupWindow)().Single()
        Assert.Equal(b.PointToScreen(New Point(40, 15)).X, w.Right - 1)
        Assert.True(w.Left < 0)
    End Sub
End Class
