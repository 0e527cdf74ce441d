''' <summary>
''' Downloads an actor file from an address into the ACTORS folder beside the exe, where the
''' actor windows and the Change assistant list find it.
''' </summary>
Public Class ActDownload
    Private Sub btnDownload_Click(sender As Object, e As EventArgs) Handles btnDownload.Click
        MessageBox.Show(Me, DownloadActor(txtAddress.Text), "Download Actors")
    End Sub

    ''' <summary>
    ''' Returns the message to show: where the file was saved, or why it could not be downloaded.
    ''' </summary>
    Public Function DownloadActor(address As String) As String
        Try
            Dim source As New Uri(address.Trim())
            Dim actorsDir = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ACTORS")
            Dim target = Path.Combine(actorsDir, Path.GetFileName(source.LocalPath))
            Directory.CreateDirectory(actorsDir)
            Using wc As New System.Net.WebClient()
                wc.DownloadFile(source, target)
            End Using
            Return "Saved " & target
        Catch ex As Exception
            Return "Could not download the actor: " & ex.Message
        End Try
    End Function
End Class
