''' <summary>
''' Governs how a tip is shown, as a dialog or modelessly, and whether it auto-closes.
''' </summary>
Public Enum TipModality
    AutoTakedown = 0
    Modal = &H1
    ModelessDismiss = &H2
    Modeless = &H3
    ModalAutoTakedown = &H4
End Enum
