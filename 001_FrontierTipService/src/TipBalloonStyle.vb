''' <summary>
''' Balloon appearance choice whose only member is Normal, with value zero.
''' </summary>
Public Enum TipBalloonStyle
    Normal = 0
End Enum
