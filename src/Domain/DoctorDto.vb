Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Filled by DoctorBLL.Retrieve; a NULL qualification arrives here as an empty string.
    ''' </summary>
    Public Class DoctorDto
        Public Property DocName As String
        Public Property DocQualification As String
    End Class
End Namespace
