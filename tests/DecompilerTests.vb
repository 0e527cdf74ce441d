' Decompiler (Form1): load an actor as the Load button does, list its actions, export every pose as PNG.
Public Class DecompilerTests

    <Fact>
    Public Sub LoadListsActionsAndExportWritesPngs()
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "decompiler_" & Guid.NewGuid().ToString("N"))).FullName
        Try
            Using f As New Form1
                f.Show()
                f.LoadAct(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ACTORS", "SELRIRO.act"))
                Dim actions = CType(f.Controls("cboActions"), ComboBox)
                Assert.NotEmpty(actions.Items)
                f.ExportPoses(folder, True)
                Assert.Equal(actions.Items.Count, Directory.GetFiles(folder, "*.png").Length)
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

End Class
