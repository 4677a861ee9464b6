Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>The conditions of a Retrieve: each becomes "Field Operator @pN", joined by AND or the given conjunction.</summary>
    Public Class Criteria
        ''' <summary>
        ''' Each entry is stored as {Field, Operator, Value, Conjunction}, and ToWhereClause reads
        ''' it by those positions.
        ''' </summary>
        Private ReadOnly Conditions As New List(Of Object())

        Public Sub Clear()
            Conditions.Clear()
        End Sub

        Public Sub Add(ByVal Field As String, ByVal [Operator] As String, ByVal Value As Object, ByVal Conjunction As String)
            Conditions.Add(New Object() {Field, [Operator], Value, Conjunction})
        End Sub

        Friend Function ToWhereClause(ByVal Values As List(Of Object)) As String
            Dim Sb As New StringBuilder
            For Each Condition As Object() In Conditions
                ' A condition's conjunction joins it to the condition before it, so the first
                ' one's conjunction is never used. An empty or Nothing conjunction becomes AND,
                ' because CStr(Nothing) is "".
                If Sb.Length > 0 Then Sb.Append(" " & If(CStr(Condition(3)) = "", "AND", CStr(Condition(3))) & " ")
                Values.Add(Condition(2))
                ' Parameter numbers continue from the values already in the list. For example,
                ' with two values present, the next condition becomes "Field Op @p2".
                Sb.Append(Condition(0) & " " & Condition(1) & " @p" & (Values.Count - 1))
            Next
            ' With no conditions this returns "", so the caller's query runs without a filter.
            Return If(Sb.Length = 0, "", " WHERE " & Sb.ToString())
        End Function
    End Class
End Namespace
