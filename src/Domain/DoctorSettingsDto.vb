Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Filled by GetDoctorSettings; it stays 0 when the doctor has no settings row.
    ''' </summary>
    Public Class DoctorSettingsDto
        Public Property FixedConsultPanel As Integer
    End Class
End Namespace
