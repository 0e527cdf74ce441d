''' <summary>
''' One tip read from a tip file by TipPageParser and shown by TipService.
''' </summary>
Public Class TipDefinition
    Public Property Name As String
    Public Property Id As UShort
    Public Property Tracking As TipTrackingMode
    Public Property Modality As TipModality
    Public Property Style As TipStyle
    Public Property Buttons As TipButtons
    Public Property Header As String
    Public Property Body As String
End Class
