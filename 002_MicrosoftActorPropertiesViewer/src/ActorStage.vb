Imports System.IO

Public Class ActorStage
    Public Const MaxSlots As Integer = 64

    ' slot table: slotId -> form
    Private ReadOnly _slots As Dictionary(Of Integer, ActorSlotForm)

    ' alias -> slotId bindings (Actor_<alias>.Form.ID = N)
    Private ReadOnly _aliasToSlotId As Dictionary(Of String, Integer)

    ' Provided by frmMain: writes a line into the script editor AND calls player recording.
    Public Property AppendScriptLine As Action(Of String)

    ' Provided by frmMain: whether record mode is currently enabled.
    Public Property ShouldRecord As Func(Of Boolean)

    Public Sub New()
        _slots = New Dictionary(Of Integer, ActorSlotForm)
        ' Alias keys ignore case, so "bob" and "Bob" resolve to the same slot.
        _aliasToSlotId = New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)

        ' Create the fixed pool of slot forms (hidden by default)
        For i As Integer = 1 To MaxSlots
            ' Slot ids run from 1 to MaxSlots. Id 0 is used elsewhere to mean "no slot".
            Dim f As New ActorSlotForm(i)
            f.RequestSelectSlot = AddressOf OnSlotSelected
            f.Hide()

            ' Record drag/drop placements into the script editor via player recording.
            f.RequestRecordMoveTo = AddressOf OnSlotDrop_RecordMoveTo
            f.RequestRecordLine = AddressOf RecordLine

            _slots(i) = f
        Next
    End Sub

    ' -----------------------------
    ' Recording events (stage -> frmMain)
    ' -----------------------------
    Public Event ActiveSlotChanged(slotId As Integer)

    Private _activeSlotId As Integer = 0
    Public ReadOnly Property ActiveSlotId As Integer
        Get
            Return _activeSlotId
        End Get
    End Property

    Public Sub SetActiveSlot(slotId As Integer)
        ' Setting the same slot again raises no event.
        If slotId = _activeSlotId Then Return
        _activeSlotId = slotId
        RaiseEvent ActiveSlotChanged(slotId)
    End Sub

    Private Sub OnSlotSelected(slotId As Integer)
        ' Bubble selection changes from the slot forms up to frmMain.
        SetActiveSlot(slotId)
    End Sub

    Public Function IsRecording() As Boolean
        ' With no callback supplied, recording is off.
        Return (ShouldRecord IsNot Nothing AndAlso ShouldRecord.Invoke())
    End Function

    Private Shared Function NormalizeAliasName(a As String) As String
        If a Is Nothing Then Return ""
        Dim s = a.Trim()

        ' Props have no slots; keep Prop_ prefix as-is.
        If s.StartsWith("Prop_", StringComparison.OrdinalIgnoreCase) Then
            Return s
        End If

        ' Canonical alias form is without the Actor_ prefix (script uses Actor_<alias>.*)
        If s.StartsWith("Actor_", StringComparison.OrdinalIgnoreCase) Then
            ' Strips the 6-character "Actor_" prefix, so " Actor_Bob " and "Bob" give the same key
            ' "Bob". A "Prop_" name keeps its prefix, so "Prop_X" and "X" are different keys.
            ' Nothing gives "".
            s = s.Substring(6).Trim()
        End If
        Return s
    End Function

    Public Sub EnsureSlotReady(aliasName As String)
        aliasName = NormalizeAliasName(aliasName)

        Dim slotForm = Resolve(aliasName)

        ' Make sure the hosting child form (and its UserControl) exist.
        If Not slotForm.Visible Then
            slotForm.Show()
        End If
        ' Forces handle creation even when the form was already visible, so the hosted control can
        ' be driven at once.
        slotForm.CreateControl()

        If slotForm.ActorControl IsNot Nothing Then
            slotForm.ActorControl.CreateControl()
        End If
    End Sub

    Public Sub EnsureActorLoaded(aliasName As String)
        aliasName = NormalizeAliasName(aliasName)

        Dim slotForm = Resolve(aliasName)

        Dim currentSource As String = Nothing
        Try
            currentSource = slotForm.ActorControl.SourceFile
        Catch
            currentSource = Nothing
        End Try

        ' An existing, still-present source file means the slot is already loaded, so nothing
        ' reloads. A prop slot returns here too.
        If Not String.IsNullOrEmpty(currentSource) AndAlso File.Exists(currentSource) Then Return

        Dim key As String = aliasName.Trim()

        ' Props are loaded from the PROPS folder (Prop_<file-base>.ani).
        If key.StartsWith("Prop_", StringComparison.OrdinalIgnoreCase) Then
            Dim propsFolder = GetPropsFolder()
            If Directory.Exists(propsFolder) Then
                ' Strips the 5-character "Prop_" prefix, so "Prop_Chair" looks for
                ' PROPS\Chair.ani, then PROPS\Chair.ANI.
                Dim propName = key.Substring(5)
                If propName.Length > 0 Then
                    Dim propPath = Path.Combine(propsFolder, propName & ".ani")
                    If Not File.Exists(propPath) Then
                        propPath = Path.Combine(propsFolder, propName & ".ANI")
                    End If

                    If File.Exists(propPath) Then
                        slotForm.ActorControl.TransparencyColor = My.Settings.DefaultTransparencyColor
                        slotForm.ActorControl.HideControlWhenHidden = False
                        slotForm.ActorControl.SourceFile = propPath

                        ' Only genie.ani runs its own idle loop. Every other prop plays action 1
                        ' once, and a failure there is ignored so loading still counts as done.
                        If String.Equals(Path.GetFileName(propPath), "genie.ani", StringComparison.OrdinalIgnoreCase) Then
                            slotForm.ActorControl.AutoIdleEnabled = True
                        Else
                            slotForm.ActorControl.AutoIdleEnabled = False
                            Try
                                slotForm.ActorControl.PlayAction(1)
                            Catch
                            End Try
                        End If
                        Return
                    End If
                End If
            End If
        End If

        ' Reached by actors, and by a prop whose folder or file was not found. That prop's key
        ' still holds "Prop_", so it is searched for in ACTORS under that name.
        Dim actorsFolder = GetActorsFolder()
        If Not Directory.Exists(actorsFolder) Then
            Throw New Exception("Missing ACTORS folder beside ActorToolkit.exe: " & actorsFolder)
        End If

        Dim actorPath As String = Nothing
        ' The first file whose base name matches the key case-insensitively wins. A second pass
        ' with "*.ACT" follows only if this one finds nothing.
        For Each candidate In Directory.GetFiles(actorsFolder, "*.act")
            If String.Equals(Path.GetFileNameWithoutExtension(candidate), key, StringComparison.OrdinalIgnoreCase) Then
                actorPath = candidate
                Exit For
            End If
        Next

        If actorPath Is Nothing Then
            For Each candidate In Directory.GetFiles(actorsFolder, "*.ACT")
                If String.Equals(Path.GetFileNameWithoutExtension(candidate), key, StringComparison.OrdinalIgnoreCase) Then
                    actorPath = candidate
                    Exit For
                End If
            Next
        End If

        If actorPath Is Nothing Then
            Throw New Exception("Actor file not found for alias '" & aliasName & "'. Expected: ACTORS\" & key & ".act")
        End If

        slotForm.ActorControl.TransparencyColor = My.Settings.DefaultTransparencyColor
        slotForm.ActorControl.SourceFile = actorPath
        ' Actors hide their control when hidden. Props set this to False above.
        slotForm.ActorControl.HideControlWhenHidden = True
    End Sub

    Public Sub RecordLine(line As String)
        If AppendScriptLine IsNot Nothing AndAlso IsRecording() Then
            AppendScriptLine.Invoke(line)
        End If
    End Sub

    Private Sub OnSlotDrop_RecordMoveTo(aliasName As String, x As Integer, y As Integer)
        ' If you're in record mode, emit a real script command instead of special "@drop" lines.
        If AppendScriptLine IsNot Nothing AndAlso ShouldRecord IsNot Nothing AndAlso ShouldRecord.Invoke() Then
            ' aliasName passed in is normalized; ensure "Actor_" prefix for script style.
            Dim a = aliasName
            ' A leading "Actor_" is stripped and then added back unless the name is a prop. So
            ' ("Bob",10,20) gives "Actor_Bob.MoveTo(10,20)" and ("Prop_Chair",10,20) gives
            ' "Prop_Chair.MoveTo(10,20)".
            If a.StartsWith("Actor_", StringComparison.OrdinalIgnoreCase) Then
                ' If it already includes the prefix, strip it for the Prop_/Actor_ logic below.
                a = a.Substring(6)
            End If

            ' Props are passed from the palette as "Prop_<file-base>".
            ' Keep the Prop_ prefix and DO NOT add Actor_.
            If Not a.StartsWith("Prop_", StringComparison.OrdinalIgnoreCase) Then
                a = "Actor_" & a
            End If
            AppendScriptLine.Invoke(a & ".MoveTo(" & x & "," & y & ")")
        End If
    End Sub

    ''' <summary>
    ''' Finds the first free slot ID (1..MaxSlots). Returns False if the pool is full.
    ''' </summary>
    Public Function TryGetFreeSlotId(ByRef slotId As Integer) As Boolean
        For i As Integer = 1 To MaxSlots
            ' A slot counts as free while its AliasName is empty. BindAlias sets that name, so a
            ' bound slot is not handed out twice.
            If String.IsNullOrEmpty(_slots(i).AliasName) Then
                slotId = i
                Return True
            End If
        Next

        slotId = 0
        Return False
    End Function

#Region "Bind Alias And: GetActorsFolder"
    Public Sub BindAlias(aliasName As String, slotId As Integer)
        aliasName = NormalizeAliasName(aliasName)
        ' slotId must be 1..MaxSlots, otherwise the _slots lookup below throws.
        Dim old = _slots(slotId).AliasName
        ' A slot taken over from another alias forgets that alias and its actor.
        If old <> "" AndAlso Not String.Equals(old, aliasName, StringComparison.OrdinalIgnoreCase) Then
            _aliasToSlotId.Remove(old)
            _slots(slotId).ActorControl.SourceFile = ""
        End If
        _aliasToSlotId(aliasName) = slotId
        _slots(slotId).AliasName = aliasName
    End Sub

    Public Function IsAliasBound(aliasName As String) As Boolean
        aliasName = NormalizeAliasName(aliasName)
        Return _aliasToSlotId.ContainsKey(aliasName)
    End Function

    Public Sub HideAllNoRecord()
        ' Only stops and hides. Bindings and AliasName stay, so Resolve still works afterwards.
        For Each form In _slots.Values
            form.ActorControl.StopSpeaking()
            form.ActorControl.StopPlayback()
            form.Hide()
        Next
    End Sub
#End Region

#Region "Unbind Alias And: Resolve"
    Public Function GetSlot(slotId As Integer) As ActorSlotForm
        Return _slots(slotId)
    End Function
    Public Function Resolve(aliasName As String) As ActorSlotForm
        aliasName = NormalizeAliasName(aliasName)
        ' Throws when unbound, and EnsureSlotReady and EnsureActorLoaded pass this on to their
        ' callers.
        If Not _aliasToSlotId.ContainsKey(aliasName) Then
            Throw New Exception("Alias '" & aliasName & "' is not bound to a slot (missing Actor_" & aliasName & ".Form.ID = N).")
        End If

        Dim slotId = _aliasToSlotId(aliasName)
        Return _slots(slotId)
    End Function

    Public Sub UnbindAlias(aliasName As String)
        aliasName = NormalizeAliasName(aliasName)
        If Not _aliasToSlotId.ContainsKey(aliasName) Then Return

        Dim slotId = _aliasToSlotId(aliasName)
        _aliasToSlotId.Remove(aliasName)
        _slots(slotId).AliasName = ""
    End Sub
#End Region

#Region "Unbind and Reset System"
    Public Sub ResetAllNoRecord()
        ' Hide & unbind everything — NO recording here
        For Each f In _slots.Values
            ' Each step has its own guard, so one failing control does not stop the rest of the
            ' slots being reset.
            Try
                f.ActorControl.StopSpeaking()
            Catch
            End Try

            Try
                f.ActorControl.StopPlayback()
            Catch
            End Try

            ' Wipe slot state and the ActorControl source, so a new alias bound here loads its own actor
            f.AliasName = ""
            f.ActorControl.SourceFile = ""

            Try
                f.Hide()
            Catch
            End Try
        Next

        ' Unbind everything
        _aliasToSlotId.Clear()

        ' Unhighlight / no active slot
        _activeSlotId = 0
        ' Unlike SetActiveSlot, this is raised even if the active slot was already 0.
        RaiseEvent ActiveSlotChanged(0)
    End Sub
#End Region

#Region "GetActorsFolder"
    Public Function GetActorsFolder() As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ACTORS")
    End Function
#End Region

#Region "GetPropsFolder"
    Public Function GetPropsFolder() As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PROPS")
    End Function
#End Region

    ' Default spawn location for slot forms (set by frmMain)
    Private _defaultSpawnScreen As Point? = Nothing

    ''' <summary>
    ''' Computes a screen location based on a control (e.g., the palette panel) and an offset,
    ''' then applies it to the slot forms that have not been moved yet.
    ''' </summary>
    Public Sub SetDefaultSpawnFromPanel(panel As Control, Optional offset As Point = Nothing)
        If panel Is Nothing Then Return

        If offset = Nothing Then offset = Point.Empty

        ' Compute once (relative to the panel's location on screen)
        _defaultSpawnScreen = panel.PointToScreen(Point.Empty)
        _defaultSpawnScreen = New Point(_defaultSpawnScreen.Value.X + offset.X, _defaultSpawnScreen.Value.Y + offset.Y)

        ' If there are already slot forms, update them (safe even if not yet created)
        For Each f In _slots.Values
            If f Is Nothing OrElse f.IsDisposed Then Continue For

            ' Manual start position makes Show use the Location set below rather than a
            ' system-chosen one.
            f.StartPosition = FormStartPosition.Manual

            ' Only set if it hasn't been moved by the user yet
            If f.Location = Point.Empty OrElse (f.Left = 0 AndAlso f.Top = 0) Then
                f.Location = _defaultSpawnScreen.Value
            End If
        Next
    End Sub
End Class
