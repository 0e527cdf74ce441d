''' <summary>
''' Controls live in the designer part; Panel2 and Panel3 start hidden.
''' </summary>
Public Class Graveyard

End Class
