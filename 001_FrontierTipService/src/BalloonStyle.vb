''' <summary>
''' Balloon placement choices; the popup form gives each of the four Arrow members its own position.
''' </summary>
Public Enum BalloonStyle
    ArrowLeft = 5
    ArrowRight = 6
    ArrowUp = 7
    ArrowDown = 8
    Square = 9
    TopLeft = 10
    TopRight = 11
    BottomLeft = 12
    BottomRight = 13
    BottomCenter = 14
    VisualStudio = 15
End Enum
