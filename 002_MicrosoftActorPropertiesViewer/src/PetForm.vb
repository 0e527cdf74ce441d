Imports System.Windows.Forms

Public Class PetForm
    Inherits System.Windows.Forms.Form

#Region "Borderless window drag"
    <System.Runtime.InteropServices.DllImportAttribute("user32.dll", EntryPoint:="ReleaseCapture")>
    Private Shared Sub ReleaseCapture()
    End Sub

    <System.Runtime.InteropServices.DllImportAttribute("user32.dll", EntryPoint:="SendMessage")>
    Private Shared Sub SendMessage(ByVal hWnd As System.IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)
    End Sub

    Private Const WM_NCLBUTTONDOWN As Integer = &HA1
    Private Const HTCAPTION As Integer = 2
#End Region

    ' Default random animation menu.
    Private ReadOnly _menu As New ContextMenuStrip()
    Private ReadOnly _rng As New Random()
    ''' <summary>
    ''' The list starts empty so Length checks hold before a file loads.
    ''' </summary>
    Private _actionIds As Integer() = New Integer() {}

    Private Sub PetForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Make clickable.
        AddHandler FrontierActorControl1.MouseDown, AddressOf FrontierActorControl1_MouseDown
        ' These handlers are attached here, not in the designer.
        AddHandler FrontierActorControl1.MouseUp, AddressOf FrontierActorControl1_MouseUp

        ' Let the user drag the pet around the desktop.
        FrontierActorControl1.DragEnabled = True

        ' Remove the window border so the transparency color can blend properly.
        FormBorderStyle = FormBorderStyle.None

        ' Keep the pet above normal windows.
        TopMost = True

        ' Give the pet its own taskbar presence.
        ShowInTaskbar = True

        ' Start in the center of the screen.
        StartPosition = FormStartPosition.CenterScreen

        ' Use a green-screen style fill color.
        BackColor = Color.LimeGreen

        ' Make the green form background transparent.
        TransparencyKey = Color.LimeGreen

        ' Render with the configured transparency color.
        FrontierActorControl1.TransparencyColor = My.Settings.DefaultTransparencyColor

        _menu.Items.Clear()

        ' Static option: animate the actor.
        _menu.Items.Add("Animate...", Nothing, AddressOf AnimateRandom_Click)
        _menu.Items.Add(New ToolStripSeparator())
        _menu.Items.Add("Exit", Nothing, Sub() Close())

        ' Connect the menu
        ContextMenuStrip = _menu

        ' Standard Win32 Open File Dialog
        OpenFileDialog1.Title = "Select an Actor file"
        ' This replaces the designer's filter.
        OpenFileDialog1.Filter = "Actor files (*.act;*.ani)|*.act;*.ani|All files (*.*)|*.*"
        OpenFileDialog1.Multiselect = False

        ' Shows the dialog and checks if the user clicked "Open"
        If OpenFileDialog1.ShowDialog(Me) <> DialogResult.OK Then
            ' When the dialog is cancelled the form closes and Load stops before a source file is
            ' set.
            Me.Close()
            Exit Sub
        End If

        ' A file that can't be loaded or played closes the pet quietly, as its callers' Try intends
        ' (under Mono an exception from Load does not reach them).
        Try
            FrontierActorControl1.SourceFile = OpenFileDialog1.FileName
            ' This must follow SourceFile, because the actions come from the loaded file's engine.
            CacheActionIds()

            FrontierActorControl1.PlayAction(2)
        Catch
            Me.Close()
        End Try
    End Sub

    Private Sub CacheActionIds()
        _actionIds = New Integer() {}

        Try
            If FrontierActorControl1.Engine IsNot Nothing Then
                Dim ids As Integer() = FrontierActorControl1.Engine.GetActions()
                If ids IsNot Nothing AndAlso ids.Length > 0 Then
                    _actionIds = ids
                End If
            End If
        Catch
            ' Any engine failure leaves the list empty, which disables Animate.
            _actionIds = New Integer() {}
        End Try

        ' Items(0) is "Animate..." only because it is added first. It is disabled when the file
        ' has no actions.
        _menu.Items(0).Enabled = _actionIds.Length > 0
    End Sub

    Private Sub AnimateRandom_Click(sender As Object, e As EventArgs)
        FrontierActorControl1.StopPlayback()
        FrontierActorControl1.Animate()
    End Sub

    ' Drag it.
    Private Sub FrontierActorControl1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try : ReleaseCapture() : Catch : End Try
            ' ReleaseCapture frees the mouse from the control. WM_NCLBUTTONDOWN with HTCAPTION
            ' then makes Windows treat the press as a title-bar press, which moves the borderless
            ' form.
            SendMessage(Handle, WM_NCLBUTTONDOWN, HTCAPTION, 0)
        End If
    End Sub

    ' Right mouse shows the menu.
    Private Sub FrontierActorControl1_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            _menu.Show(FrontierActorControl1, e.Location)
        End If
    End Sub

    ' What happens when you click on the actor.
    Private Sub FrontierActorControl1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FrontierActorControl1.Click

    End Sub

End Class
