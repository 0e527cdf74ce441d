''' <summary>
''' This half is empty, and the layout lives in the designer file.
''' </summary>
Friend Class MUSHTest

End Class
