Imports Cylaza.Mediware.CAS.Domain
Imports MySqlConnector

Namespace Cylaza.Mediware.CAS.Core
    Public Class SettingsBLL
        ''' <summary>
        ''' The doctor's settings; empty ones for a doctor who has none
        ''' </summary>
        Public Function GetDoctorSettings(ByVal DoCode As String) As DoctorSettingsDto
            Dim docSetDto As New DoctorSettingsDto
            Dim dt As DataTable = GetDataTable("SELECT DefaultDocLabel FROM doctor_settings WHERE DoCode = @DoCode", New MySqlParameter("@DoCode", DoCode))
            If dt.Rows.Count > 0 Then docSetDto.DefaultDocLabel = dt.Rows(0)("DefaultDocLabel")
            Return docSetDto
        End Function
    End Class
End Namespace
