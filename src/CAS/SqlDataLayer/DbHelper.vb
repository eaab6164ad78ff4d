Namespace Cylaza.Mediware.CAS.SqlDataLayer
    ''' <summary>
    ''' Runs SQL on the e-claim database (connection string "EClaim" in web.config). Values are
    ''' always passed as parameters: @p0, @p1, ... in the order they are given.
    ''' </summary>
    Public Class DbHelper
        Private Shared Function Open() As NpgsqlConnection
            Dim con As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("EClaim").ConnectionString)
            con.Open()
            Return con
        End Function

        Private Shared Function Command(con As NpgsqlConnection, sql As String, values() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, con)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
            Next
            Return cmd
        End Function

        Public Shared Function GetTable(sql As String, ParamArray values() As Object) As DataTable
            Using con = Open(), cmd = Command(con, sql, values), adapter As New NpgsqlDataAdapter(cmd)
                Dim table As New DataTable
                adapter.Fill(table)
                Return table
            End Using
        End Function

        Public Shared Function Execute(sql As String, ParamArray values() As Object) As Integer
            Using con = Open(), cmd = Command(con, sql, values)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>
        ''' The page hands in SQL written for Oracle. PostgreSQL refuses two things in it, and only those
        ''' are changed: the (+) outer-join mark is dropped (the schema's foreign keys make the joined row
        ''' always present, so the inner join gives the same rows), and a derived table
        ''' ("Select Slno from (...)") gets the alias PostgreSQL requires.
        ''' </summary>
        Public Shared Function FromOracle(sql As String) As String
            sql = sql.Replace("(+)", "")
            Return Regex.Replace(sql, "^(\s*Select\s+[\w.,\s]+?\s+from\s*\()(.*)\)\s*$", "$1$2) Derived", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        End Function

        Public Shared Function Scalar(sql As String, ParamArray values() As Object) As Object
            Using con = Open(), cmd = Command(con, sql, values)
                Return cmd.ExecuteScalar()
            End Using
        End Function
    End Class
End Namespace
