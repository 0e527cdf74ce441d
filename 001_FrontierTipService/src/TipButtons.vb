''' <summary>
''' Which buttons a tip offers: None, OK, or YesNo.
''' </summary>
Public Enum TipButtons
    None = 0
    OK = &H1
    YesNo = &H2
End Enum
