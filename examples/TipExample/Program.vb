''' <summary>
''' Usage: TipExample.exe file.tip [id]. Loads the tip file and shows tip id (default 1) on a button.
''' </summary>
Module Program
    Sub Main(args As String())
        Dim tips = FrontierTipService.TipService.LoadFromTipFile(args(0))
        Dim id = If(args.Length > 1, CUShort(args(1)), 1US)
        Dim host As New Form With {.Text = "Tip example", .ClientSize = New Size(420, 300)}
        Dim target As New Button With {.Text = "Save", .Location = New Point(40, 200)}
        host.Controls.Add(target)
        AddHandler host.Shown, Sub() tips.ShowTip(id, host, target.Bounds)
        Application.Run(host)
    End Sub
End Module
