Namespace Cylaza.Mediware.CAS.Core
    Public Class PatientBLL

        ''' <summary>
        ''' Only PtNo reaches the query; the other arguments are not used. An unknown number gives
        ''' an empty table, with zero rows.
        ''' </summary>
        Public Function GetPatientById(ByVal PtNo As String, ByVal PatientType As String, ByVal IpNo As String, ByVal OpNo As String, ByVal VisitNo As String) As DataTable
            Return DataHelper.GetTable("SELECT * FROM patient WHERE pt_no = @p0", PtNo)
        End Function

        ''' <summary>The flags of who views which patient.</summary>
        Public Function RemoveFlagPatientInfoAccess(ByVal UserCode As String, ByVal HoCode As String, ByVal IpNo As String) As Integer
            ' Deletes every access flag the user has on any patient. HoCode and IpNo are not part
            ' of the filter.
            Return DataHelper.Execute("DELETE FROM patientinfoaccess WHERE usercode = @p0", UserCode)
        End Function

        Public Function GetFlagPatientInfoAccess(ByVal PtNo As String) As DataTable
            ' Lists every user and doctor flagged on the patient, across all of the patient's
            ' admissions.
            Return DataHelper.GetTable("SELECT docode, usercode, pt_no, ipno, accessedon FROM patientinfoaccess WHERE pt_no = @p0", PtNo)
        End Function

        Public Function SetFlagPatientInfoAccess(ByVal DoCode As String, ByVal UserCode As String, ByVal PtNo As String, ByVal IpNo As String) As Integer
            ' Each call inserts one more row. The accessedon column is not given here.
            Return DataHelper.Execute("INSERT INTO patientinfoaccess (docode, usercode, pt_no, ipno) VALUES (@p0, @p1, @p2, @p3)", DoCode, UserCode, PtNo, IpNo)
        End Function
    End Class
End Namespace
