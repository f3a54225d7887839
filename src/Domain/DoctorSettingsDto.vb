Namespace Cylaza.Mediware.CAS.Domain
    Public Class DoctorSettingsDto
        ''' <summary>
        ''' Starts empty, which SettingsBLL keeps for a doctor without a settings row.
        ''' </summary>
        Public Property DefaultDocLabel As String = ""
    End Class
End Namespace
