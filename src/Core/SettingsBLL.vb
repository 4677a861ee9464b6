Namespace Cylaza.Mediware.CAS.Core
    Public Class SettingsBLL

        Public Function GetHospitalSettings() As HospitalSettingsDto
            ' Only the first row is read. If there are no rows, the returned object keeps
            ' WebImagePath as Nothing.
            Dim dt As DataTable = DataHelper.GetTable("SELECT webimagepath FROM hospitalsettings LIMIT 1")
            Dim Settings As New HospitalSettingsDto
            If dt.Rows.Count > 0 Then Settings.WebImagePath = CStr(dt.Rows(0)("webimagepath"))
            Return Settings
        End Function

        Public Function GetDoctorSettings(ByVal DoCode As String) As DoctorSettingsDto
            Dim dt As DataTable = DataHelper.GetTable("SELECT fixedconsultpanel FROM doctorsettings WHERE docode = @p0", DoCode)
            Dim Settings As New DoctorSettingsDto
            ' A doctor without a settings row gets FixedConsultPanel 0, the Integer default. A
            ' NULL column value would make CInt throw.
            If dt.Rows.Count > 0 Then Settings.FixedConsultPanel = CInt(dt.Rows(0)("fixedconsultpanel"))
            Return Settings
        End Function
    End Class
End Namespace
