Namespace My

    Partial Friend NotInheritable Class MySettings

        ' Mono saves a setting still at its default as an empty value; assigning each loaded value first keeps it.
        Public Overrides Sub Save()
            For Each v As Global.System.Configuration.SettingsPropertyValue In PropertyValues
                If v.PropertyValue IsNot Nothing Then v.PropertyValue = v.PropertyValue
            Next
            MyBase.Save()
        End Sub
    End Class
End Namespace
