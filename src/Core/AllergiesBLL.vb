Namespace Cylaza.Mediware.CAS.Core
    Public Class AllergiesBLL

        ''' <summary>At most Count allergy rows of the patient: Type "D" coded, "X" codeless, "" the declaration.</summary>
        Public Function RetrieveAsDt(ByVal PtNo As String, ByVal Count As Integer, ByVal Type As String) As DataTable
            Return DataHelper.GetTable("SELECT genericname, medicineitem, algytype, otherallergy FROM patientallergy" &
                                       " WHERE pt_no = @p0 AND entrytype = @p1 ORDER BY allergyid LIMIT @p2", PtNo, Type, Count)
        End Function
    End Class
End Namespace
