Namespace Cylaza.Mediware.CAS.Core
    Public Class InPatientBLL

        ''' <summary>The admission's insurance (insurslno) or scheme (sccode) row, with its schemedesc.</summary>
        Public Function InsuranceScheme(ByVal IpNo As String, ByVal PtNo As String) As DataTable
            Return DataHelper.GetTable("SELECT insurslno, sccode, schemedesc FROM ipinsurancescheme WHERE ipno = @p0", IpNo)
        End Function
    End Class
End Namespace
