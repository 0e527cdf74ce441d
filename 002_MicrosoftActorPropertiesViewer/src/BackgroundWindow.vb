''' <summary>
''' Full-screen, always-on-top form that shows either a solid colour or a stretched image, driven by
''' BackgroundCommand through SetSolidColor and SetImageBackground. Its Load handler sizes it to the
''' primary screen and adds a right-click menu that closes it. Once closed, the command creates a
''' new instance on its next colour or image call.
''' </summary>
Public Class BackgroundWindow

    Private RightClickMenu As ContextMenuStrip

    Private Sub BackgroundWindow_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Double-buffered user painting reduces flicker when a full-screen stretched image is
        ' repainted.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)
        Me.UpdateStyles()
        Me.StartPosition = FormStartPosition.Manual
        ' Covers only the primary screen's bounds.
        Me.Bounds = Screen.PrimaryScreen.Bounds
        Me.TopMost = True

        Me.BackColor = Color.Black
        Me.BackgroundImageLayout = ImageLayout.Stretch

        RightClickMenu = New ContextMenuStrip()
        Dim exitItem As New ToolStripMenuItem("Exit Background")
        AddHandler exitItem.Click, AddressOf ExitBackground_Click
        RightClickMenu.Items.Add(exitItem)
        Me.ContextMenuStrip = RightClickMenu

    End Sub

    Private Sub ExitBackground_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Public Sub SetSolidColor(colorText As String)

        Try
            ' The old image is disposed and cleared, because BackgroundImage would otherwise draw
            ' over BackColor.
            If Me.BackgroundImage IsNot Nothing Then Me.BackgroundImage.Dispose()
            Me.BackgroundImage = Nothing
            ' accepts "Black", "#112233", "Navy", etc.
            Me.BackColor = ColorTranslator.FromHtml(colorText)
        Catch
            ' Colour text that cannot be parsed falls back to black with no image, and no message
            ' is shown.
            Me.BackgroundImage = Nothing
            Me.BackColor = Color.Black

        End Try

    End Sub

    Public Sub SetImageBackground(imagePath As String)


        ' A missing file only shows a warning and returns, leaving the current background
        ' unchanged.
        If Not System.IO.File.Exists(imagePath) Then
            MessageBox.Show(
            "Background image not found:" & Environment.NewLine &
            imagePath,
            "Image Not Found",
            MessageBoxButtons.OK,
            MessageBoxIcon.Warning
        )
            Return
        End If

        Try
            If Me.BackgroundImage IsNot Nothing Then
                Me.BackgroundImage.Dispose()
                Me.BackgroundImage = Nothing
            End If

            ' Load image WITHOUT locking the file
            Using tmp As Image = Image.FromFile(imagePath)
                ' The copy outlives tmp, and disposing tmp releases the file handle that
                ' Image.FromFile holds.
                Me.BackgroundImage = New Bitmap(tmp)  ' copy so file isn't locked
            End Using

            ' Scale the image to fill the window
            Me.BackgroundImageLayout = ImageLayout.Stretch

        Catch ex As Exception

            ' If loading fails after the old image was disposed, the window is left showing only
            ' its BackColor.
            MessageBox.Show(
            "Could not load background image: " & ex.Message,
            "Background Error",
            MessageBoxButtons.OK,
            MessageBoxIcon.Error
            )

        End Try

    End Sub

End Class
