' Stand-in for the Windows shell's COM types ("Microsoft Shell Controls And Automation") as
' Actor_Toolkit.ExtractZipWithShell uses them: interfaces only, nothing implements them here.
Public Interface Shell
    Function [NameSpace](vDir As Object) As Folder
End Interface

Public Interface Folder
    Function Items() As Object
    Sub CopyHere(vItem As Object, Optional vOptions As Object = Nothing)
End Interface
