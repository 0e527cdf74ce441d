''' <summary>
''' Visual kind of a tip, carried from its definition into the popup form.
''' </summary>
Public Enum TipStyle
    Plain = 0
    Hint = &H1
    Alert = &H2
    Question = &H3
    [Error] = &H4
End Enum
