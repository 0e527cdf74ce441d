' Lets the user browse actor files (.act and .ani) in an ACTORS folder beside the executable and
' preview each one before choosing. RefreshActorList builds a sorted file list and StepBy moves a
' shared index through it. CurrentPath and ShowCurrent read that index to load the preview
' control, and clicking the preview opens a file dialog instead. The confirm button hands the
' current file to the host Actor_Toolkit form, saves it to user settings and closes this form.
Imports System.IO
Imports FrontierUtopia

Public Class PickMeForm

    ' Folder to scan at runtime
    Private ReadOnly _actorDir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ACTORS")

    ' File list the form will cycle through
    Private _files As String() = New String() {}
    ''' <summary>
    ''' -1 means no file is selected. RefreshActorList, StepBy and the dialog handler keep this
    ''' value either at -1 or within the bounds of _files.
    ''' </summary>
    Private _index As Integer = -1

    Private _HostMainForm As Actor_Toolkit
    Public Property HostMainForm As Actor_Toolkit
        Get
            Return _HostMainForm
        End Get
        Set(value As Actor_Toolkit)
            _HostMainForm = value
        End Set
    End Property

    Private Sub PickMeForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Scan ACTORS folder for actors and show first one
        RefreshActorList()
        If _files IsNot Nothing AndAlso _files.Length > 0 Then
            _index = 0
            ShowCurrent(previewGreet:=True)
        Else
            ActorDescriptionTextbox.Text = "No actors found in: " & _actorDir
            FrontierLabelControl1.Text = ""
        End If
    End Sub

    Private Sub RefreshActorList()
        ' Collect .act and .ani files
        If Not Directory.Exists(_actorDir) Then
            ' Creating the folder when it is missing lets GetFiles below return an empty array
            ' instead of throwing.
            Directory.CreateDirectory(_actorDir)
        End If

        Dim acts = Directory.GetFiles(_actorDir, "*.act", SearchOption.TopDirectoryOnly)
        Dim anis = Directory.GetFiles(_actorDir, "*.ani", SearchOption.TopDirectoryOnly)
        ' .act and .ani files are merged into one list ordered by file name, ignoring case, and
        ' Back/Next step through this order.
        ' Upper-case extensions too, where names are case-sensitive.
        _files = acts.Concat(anis).Concat(Directory.GetFiles(_actorDir, "*.ACT")).Concat(Directory.GetFiles(_actorDir, "*.ANI")).Distinct().OrderBy(Function(p) Path.GetFileName(p), StringComparer.OrdinalIgnoreCase).ToArray()

        ' A still-valid index is kept, so a refresh leaves the selection where it was. Otherwise
        ' the index resets to the first file, or to -1 when there are no files.
        If _files.Length = 0 Then
            _index = -1
        ElseIf _index < 0 OrElse _index >= _files.Length Then
            _index = 0
        End If
    End Sub

    Private Function CurrentPath() As String
        ' Returns an empty string instead of throwing on a bad index. Every caller checks for this
        ' with IsNullOrWhiteSpace and does nothing, or shows a message.
        If _files Is Nothing OrElse _files.Length = 0 OrElse _index < 0 OrElse _index >= _files.Length Then
            Return ""
        End If
        Return _files(_index)
    End Function

    Private Sub ShowCurrent(Optional previewGreet As Boolean = False)
        Dim path = CurrentPath()
        If String.IsNullOrWhiteSpace(path) Then Exit Sub

        ' Update preview
        ActorPreview.SourceFile = path
        ' Name and description are read after SourceFile is assigned, so they belong to the newly
        ' loaded file.
        ActorDescriptionTextbox.Text = ActorPreview.CharacterDescription
        FrontierLabelControl1.Text = ActorPreview.CharacterName

        If previewGreet Then
            ' A failing greeting action is swallowed so the preview still shows.
            Try
                ActorPreview.PlayAction(12)
            Catch
            End Try
        End If
    End Sub

    Private Sub StepBy(delta As Integer, Optional greet As Boolean = False)
        If _files Is Nothing OrElse _files.Length = 0 Then Exit Sub
        ' The wrap handles one step at a time. With 3 files, index 0 and delta -1 gives -1, which
        ' becomes 2. Index 2 and delta +1 gives 3, which becomes 0.
        _index += delta
        If _index < 0 Then _index = _files.Length - 1
        If _index >= _files.Length Then _index = 0
        ShowCurrent(previewGreet:=greet)
    End Sub

    Private Sub ActorPreview_Click(sender As Object, e As EventArgs) Handles ActorPreview.Click
        ' Manual select: pick a file, set _index to it, preview
        Using ofd As New OpenFileDialog()
            ofd.Title = "Pick an actor file"
            ofd.InitialDirectory = _actorDir
            ofd.Filter = "Actor files (*.act;*.ani)|*.act;*.ani|ACT (*.act)|*.act|ANI (*.ani)|*.ani|All files (*.*)|*.*"
            ofd.Multiselect = False
            ofd.CheckFileExists = True
            ofd.RestoreDirectory = True

            If ofd.ShowDialog(Me) = DialogResult.OK Then
                Dim picked = ofd.FileName
                ' Find picked file in our cycle list (if absent, refresh then search again)
                Dim i = Array.FindIndex(_files, Function(x) String.Equals(x, picked, StringComparison.OrdinalIgnoreCase))
                ' A file added since the last scan is found after refreshing. A file picked
                ' outside ACTORS is still absent, so the index falls back to the first file and
                ' that file is shown instead.
                If i < 0 Then
                    RefreshActorList()
                    i = Array.FindIndex(_files, Function(x) String.Equals(x, picked, StringComparison.OrdinalIgnoreCase))
                End If
                If i >= 0 Then
                    _index = i
                ElseIf _files.Length > 0 Then
                    _index = 0
                Else
                    _index = -1
                End If
                ShowCurrent(previewGreet:=True)
            End If
        End Using
    End Sub

    Private Sub ActorDescriptionTextbox_TextChanged(sender As Object, e As EventArgs) Handles ActorDescriptionTextbox.TextChanged
    End Sub

    Private Sub BackBtn_Click(sender As Object, e As EventArgs) Handles BackBtn.Click
        ' Step back one (with wrap) and greet
        StepBy(-1, greet:=True)
    End Sub

    Private Sub NextBtn_Click(sender As Object, e As EventArgs) Handles NextBtn.Click
        ' Step forward one (with wrap) and greet
        StepBy(+1, greet:=True)
    End Sub

    Private Sub FrontierCircleButtonControl1_Click(sender As Object, e As EventArgs) Handles FrontierCircleButtonControl1.Click
        Dim path = CurrentPath()
        If String.IsNullOrWhiteSpace(path) Then
            MessageBox.Show(Me, "No actor selected.", "Pick Me", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' When no host was assigned, the project's default Actor_Toolkit instance is used.
        Dim host As Actor_Toolkit = If(HostMainForm, My.Forms.Actor_Toolkit)

        Try
            Try
                ' Action 3 is played on the host's current actor before its source is replaced.
                host.FrontierActorControl1.PlayAction(3)
            Catch ' maybe the action was OOB
            End Try

            host.FrontierActorControl1.SourceFile = path
            host.FrontierActorControl1.TransparencyColor = My.Settings.DefaultTransparencyColor
            host.FrontierActorControl1.Visible = True

            ' Save active assistant
            My.Settings.AssistantPath = path
            My.Settings.TMAFEChar = False
            My.Settings.Save()

            host.Panel2.Hide()
            Try
                host.FrontierActorControl1.PlayAction(2)
            Catch
            End Try
            host.FrontierActorControl1.Speak("Thank you for picking me, let's get started.")

            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Pick Me", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
