''' <summary>
''' Under SimpleTracking, TriggerTip skips a tip already shown; NoTracking never skips it.
''' </summary>
Public Enum TipTrackingMode
    SimpleTracking = 0
    NoTracking = &H1
End Enum
