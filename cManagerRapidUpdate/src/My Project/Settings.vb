Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Mono writes a setting that still holds its default (neither set nor read from a file) as an empty
        ''' value, which reads back as "": each value is set again before the save, so that it is written.
        ''' </summary>
        Public Overrides Sub Save()
            For Each lValue As Global.System.Configuration.SettingsPropertyValue In PropertyValues
                If lValue.PropertyValue IsNot Nothing Then lValue.PropertyValue = lValue.PropertyValue
            Next
            MyBase.Save()
        End Sub

    End Class
End Namespace
