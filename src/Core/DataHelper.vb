Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>Runs SQL on the EMR connection; the values become the parameters @p0, @p1, … (Nothing as blank).</summary>
    Public Class DataHelper

        ''' <summary>
        ''' The connection is opened before the command is returned, so the caller gets an open
        ''' connection and must dispose it. GetTable and Execute do this in their Using blocks.
        ''' </summary>
        Private Shared Function NewCommand(ByVal Sql As String, ByVal Values() As Object) As NpgsqlCommand
            Dim Command As New NpgsqlCommand(Sql, New NpgsqlConnection(ConfigurationManager.ConnectionStrings("EMR").ConnectionString))
            For Index As Integer = 0 To Values.Length - 1
                ' The value at Index binds to @p{Index}, so values must follow the numbering in
                ' the SQL. Nothing is bound as an empty string.
                Command.Parameters.AddWithValue("p" & Index, If(Values(Index), ""))
            Next
            Command.Connection.Open()
            Return Command
        End Function

        Public Shared Function GetTable(ByVal Sql As String, ByVal ParamArray Values() As Object) As DataTable
            Dim dt As New DataTable
            ' The connection is listed in the Using as well, because disposing the command does
            ' not close its connection.
            Using Command As NpgsqlCommand = NewCommand(Sql, Values), Connection As NpgsqlConnection = Command.Connection
                ' Fill leaves an already-open connection open, so the Using block is what closes
                ' it.
                Call New NpgsqlDataAdapter(Command).Fill(dt)
            End Using
            Return dt
        End Function

        Public Shared Function Execute(ByVal Sql As String, ByVal ParamArray Values() As Object) As Integer
            Using Command As NpgsqlCommand = NewCommand(Sql, Values), Connection As NpgsqlConnection = Command.Connection
                ' Returns the number of rows the statement affected. The Using blocks dispose the
                ' command and connection on return or on an exception.
                Return Command.ExecuteNonQuery()
            End Using
        End Function
    End Class
End Namespace
