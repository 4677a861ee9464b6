Namespace Cylaza.Mediware.CAS.Core
    Public Class IPDischargeBLL

        ''' <summary>The users who hold the discharge summary open; Mode "C" first removes the signed-in user's hold.</summary>
        Public Function CheckDSOpenUser(ByVal PtNo As String, ByVal IpNo As String, ByVal CvSlno As String, ByVal Mode As String) As DataTable
            If Mode = "C" Then
                DataHelper.Execute("DELETE FROM dsopenuser WHERE pt_no = @p0 AND ipno = @p1 AND cvslno = @p2 AND usercode = @p3",
                                   PtNo, IpNo, CvSlno, HttpContext.Current.Session("UserCode"))
            End If
            Return DataHelper.GetTable("SELECT usercode, openedon FROM dsopenuser WHERE pt_no = @p0 AND ipno = @p1 AND cvslno = @p2", PtNo, IpNo, CvSlno)
        End Function
    End Class
End Namespace
