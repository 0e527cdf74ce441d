' Stand-in for updatechecker.exe, which the program starts from beside its exe: it asks no server
' and exits at once.
Module Program
    Sub Main()
    End Sub
End Module
