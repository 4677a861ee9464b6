Namespace Cylaza.Mediware.CAS.Core
    Public Class DoctorBLL

        Public Function Retrieve(ByVal Criteria As Criteria) As List(Of DoctorDto)
            Dim Values As New List(Of Object)
            ' VB evaluates the arguments left to right, so ToWhereClause fills Values before
            ' Values.ToArray() copies them. Swapping the two would send no parameters.
            Dim dt As DataTable = DataHelper.GetTable("SELECT docname, docqualification FROM doctor" & Criteria.ToWhereClause(Values) & " ORDER BY docode", Values.ToArray())
            Dim Doctors As New List(Of DoctorDto)
            For Each dr As DataRow In dt.Rows
                ' A NULL qualification becomes "". A NULL docname would make CStr throw.
                Doctors.Add(New DoctorDto With {.DocName = CStr(dr("docname")), .DocQualification = If(IsDBNull(dr("docqualification")), "", CStr(dr("docqualification")))})
            Next
            Return Doctors
        End Function
    End Class
End Namespace
