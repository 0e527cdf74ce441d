''' <summary>
''' Tracks one pending agent request and one pending actor request in a pair of slots guarded by a
''' shared lock, so that starting one kind can first wait for the other kind to finish. Set stores a
''' request. Clear with no argument empties the slot; Clear with a request empties it only if that
''' same object is still stored, so a late clear cannot remove a newer request. The wait methods
''' copy the opposite slot under the lock, then poll it outside the lock.
''' </summary>
Public Module AgentScriptState
    Public LastAction As String = ""
    Private ReadOnly _sync As New Object()
    Private _activeAgentReq As Object = Nothing
    Private _activeActorReq As Object = Nothing

    Public Sub Remember(line As String)
        LastAction = line
    End Sub

    Public Sub SetActiveAgentReq(req As Object)
        SyncLock _sync
            _activeAgentReq = req
        End SyncLock
    End Sub

    Public Sub ClearActiveAgentReq(Optional req As Object = Nothing)
        SyncLock _sync
            If req Is Nothing Then
                _activeAgentReq = Nothing
            ElseIf Object.ReferenceEquals(_activeAgentReq, req) Then
                _activeAgentReq = Nothing
            End If
        End SyncLock
    End Sub

    Public Sub SetActiveActorReq(req As Object)
        SyncLock _sync
            _activeActorReq = req
        End SyncLock
    End Sub

    Public Sub ClearActiveActorReq(Optional req As Object = Nothing)
        SyncLock _sync
            If req Is Nothing Then
                _activeActorReq = Nothing
            ElseIf Object.ReferenceEquals(_activeActorReq, req) Then
                _activeActorReq = Nothing
            End If
        End SyncLock
    End Sub

    Public Sub WaitForOtherBeforeStartingAgent()
        Dim other As Object = Nothing
        SyncLock _sync
            other = _activeActorReq
        End SyncLock
        WaitForRequestGeneric(other)
    End Sub

    Public Sub WaitForOtherBeforeStartingActor()
        Dim other As Object = Nothing
        SyncLock _sync
            other = _activeAgentReq
        End SyncLock
        WaitForRequestGeneric(other)
    End Sub

    ''' <summary>
    ''' Reads Status through late binding. Statuses 0, 1 and 3 count as done, and any failure to
    ''' read the property also ends the wait instead of blocking.
    ''' </summary>
    Public Sub WaitForRequestGeneric(req As Object)
        If req Is Nothing Then Exit Sub
        Try
            Dim st As Integer = Convert.ToInt32(CallByName(req, "Status", CallType.Get))
            If st = 0 OrElse st = 1 OrElse st = 3 Then Exit Sub
        Catch
            Exit Sub
        End Try
        Dim finished As Boolean = False
        ' Pumps the message loop on each pass so the UI stays responsive while this thread waits.
        Do Until finished
            Application.DoEvents()
            System.Threading.Thread.Sleep(1)
            Try
                Dim st2 As Integer = Convert.ToInt32(CallByName(req, "Status", CallType.Get))
                finished = (st2 = 0 OrElse st2 = 1 OrElse st2 = 3)
            Catch
                finished = True
            End Try
        Loop
    End Sub

End Module
