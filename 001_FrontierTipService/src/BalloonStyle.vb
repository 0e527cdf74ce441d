''' <summary>
''' Arrow names give the tail direction. ArrowDown means the balloon sits above the point.
''' </summary>
Public Enum BalloonStyle
    ArrowLeft = 5
    ArrowRight = 6
    ArrowUp = 7
    ArrowDown = 8
    Square = 9
End Enum
