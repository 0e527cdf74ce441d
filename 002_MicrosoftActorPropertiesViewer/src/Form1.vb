''' <summary>
''' Merges with the partial Form6; InitializeComponent creates its controls and layout.
''' </summary>
Class Form6

End Class
