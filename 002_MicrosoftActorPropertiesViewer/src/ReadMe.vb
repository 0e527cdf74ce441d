''' <summary>
''' An empty class that defines no fields, methods or behavior.
''' </summary>
Public Class ReadMe

End Class
