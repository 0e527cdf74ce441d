' Keeps a script text box autosaved to a recovery file under the user's application-data folder,
' and offers that text back when the window loads. It also gives other code helpers to append
' lines, reload the newest recovery file or reset the saved state. The load handler creates the
' folder, asks whether to restore, then starts a ten-second timer. Each tick writes the text only
' when it differs from _lastRecoveredText, and restoring, autosaving and ClearRecoveryFile all
' update that field, so unchanged text is not rewritten. Closing saves once more and, unless the
' application itself is ending, minimizes the window instead of closing it.
Imports System.IO

''' <summary>
''' Script text window that autosaves its text to a recovery file under AppData\SELNENEX\Recovery.
''' </summary>
Public Class ScriptForm
    Private Shared ReadOnly RecoveryFolder As String =
        Path.Combine(
        Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData),
        "SELNENEX", "Recovery")

    ''' <summary>
    ''' Every ScriptForm instance uses this same file name in the shared folder, while
    ''' OpenRecoveryFolder reads whichever file there was written last.
    ''' </summary>
    Private ReadOnly RecoveryFile As String =
        Path.Combine(RecoveryFolder, "scriptform_autosave.txt")

    Private WithEvents AutoRecoverTimer As New Timer
    ''' <summary>
    ''' Text treated as already saved, which the timer compares against. Because it starts empty, an
    ''' empty text box is never written by a tick.
    ''' </summary>
    Private _lastRecoveredText As String = ""

    Public ReadOnly Property RecordEnabled As Boolean
        Get
            Return CheckBox1.Checked
        End Get
    End Property
    Public Sub AppendLine(line As String)
        ' A last line typed without its line break is ended first, so the two lines stay apart.
        If TextBox1.TextLength > 0 AndAlso Not TextBox1.Text.EndsWith(vbLf) Then TextBox1.AppendText(Environment.NewLine)
        TextBox1.AppendText(line & Environment.NewLine)
    End Sub

    Private Sub ScriptForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            If Not Directory.Exists(RecoveryFolder) Then
                Directory.CreateDirectory(RecoveryFolder)
            End If

            If File.Exists(RecoveryFile) Then
                Dim savedText = File.ReadAllText(RecoveryFile)
                ' A file holding only whitespace is neither offered nor deleted, so it stays in
                ' place.
                If savedText.Trim().Length > 0 Then
                    Dim result = MessageBox.Show(
                        "A recovered script was found. Do you want to restore it?",
                        "Recover Script",
                        MessageBoxButtons.YesNo,
                        MessageBoxIcon.Question)

                    If result = DialogResult.Yes Then
                        TextBox1.Text = savedText
                        _lastRecoveredText = savedText
                    Else
                        'If user says no, clear out the recovery file
                        File.Delete(RecoveryFile)
                    End If
                End If
            End If

            ' 10000 ms means an autosave every ten seconds. The timer starts only after the
            ' restore prompt, so restored text already equals _lastRecoveredText and the first
            ' tick writes nothing.
            AutoRecoverTimer.Interval = 10000
            AutoRecoverTimer.Start()

        Catch ex As Exception
            MessageBox.Show("Auto-recovery could not be initialized:" & Environment.NewLine & ex.Message,
                        "Auto-Recovery Error",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub AutoRecoverTimer_Tick(sender As Object, e As EventArgs) Handles AutoRecoverTimer.Tick
        ' Errors are swallowed. A failed write leaves _lastRecoveredText unchanged, so the next
        ' tick tries again.
        Try
            Dim currentText = TextBox1.Text
            If currentText <> _lastRecoveredText Then
                File.WriteAllText(RecoveryFile, currentText)
                _lastRecoveredText = currentText
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The welcome window's Autorecover: the open script window gets the newest file of the recovery folder.
    ''' </summary>
    Public Shared Sub OpenRecoveryFolder()
        ' The newest file is chosen by LastWriteTimeUtc. For an empty folder LastOrDefault gives
        ' Nothing and no text changes, and only the first open ScriptForm is filled.
        Dim newest = New DirectoryInfo(RecoveryFolder).GetFiles().OrderBy(Function(f) f.LastWriteTimeUtc).LastOrDefault()
        Dim target = Application.OpenForms.OfType(Of ScriptForm)().FirstOrDefault()
        If newest IsNot Nothing AndAlso target IsNot Nothing Then target.TextBox1.Text = File.ReadAllText(newest.FullName)
    End Sub

    Public Sub ClearRecoveryFile()
        Try
            If File.Exists(RecoveryFile) Then
                File.Delete(RecoveryFile)
            End If
            ' Marks the current text as saved, so the timer does not recreate the file until the
            ' text changes again.
            _lastRecoveredText = TextBox1.Text
        Catch
        End Try
    End Sub

    Private Sub ScriptForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        'Save the text one last time before anything closes
        Try
            File.WriteAllText(RecoveryFile, TextBox1.Text)
        Catch
        End Try


        ' Only closes started by the MDI parent, Application.Exit, Task Manager or system shutdown
        ' go through. A user click or a Close call is cancelled and the window is minimized, which
        ' keeps its text alive.
        If e.CloseReason <> CloseReason.MdiFormClosing AndAlso
        e.CloseReason <> CloseReason.ApplicationExitCall AndAlso
        e.CloseReason <> CloseReason.TaskManagerClosing AndAlso
        e.CloseReason <> CloseReason.WindowsShutDown Then

            e.Cancel = True
            Me.WindowState = FormWindowState.Minimized
        End If

    End Sub

End Class
