Namespace Cylaza.Mediware.CAS.Core
    Public Class IPConsultBLL

        Public Function Get_IPAdmissDetails(ByVal IpNo As String) As DataTable
            ' Returns every column of the admission rows matching ipno. An unknown number gives an
            ' empty table.
            Return DataHelper.GetTable("SELECT * FROM ipadmission WHERE ipno = @p0", IpNo)
        End Function
    End Class
End Namespace
