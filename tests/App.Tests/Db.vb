''' <summary>The test's own rows in the page's database (ECLAIM_DB, default the README's database).</summary>
Public Class Db
    ''' <summary>
    ''' ECLAIM_DB overrides the local PostgreSQL database used by default.
    ''' </summary>
    Public Shared ReadOnly ConnectionString As String = If(Environment.GetEnvironmentVariable("ECLAIM_DB"), "Host=127.0.0.1;Port=5432;Database=eclaim;Username=eclaim;Password=eclaim")

    ''' <summary>Runs SQL; values are @p0, @p1, ...</summary>
    Public Shared Function Execute(sql As String, ParamArray values() As Object) As Integer
        Return Run(sql, values, Function(cmd) cmd.ExecuteNonQuery())
    End Function

    ''' <summary>
    ''' Gives the first column of the first row; Count(*) comes back as Long, which is why the tests
    ''' compare with 0L or 1L.
    ''' </summary>
    Public Shared Function Scalar(sql As String, ParamArray values() As Object) As Object
        Return Run(sql, values, Function(cmd) cmd.ExecuteScalar())
    End Function

    ''' <summary>
    ''' Opens a fresh connection per call and binds each value as p0, p1 and so on in order; Nothing
    ''' becomes DBNull.Value so it reaches SQL as null.
    ''' </summary>
    Private Shared Function Run(Of T)(sql As String, values() As Object, action As Func(Of NpgsqlCommand, T)) As T
        Using con As New NpgsqlConnection(ConnectionString)
            con.Open()
            Using cmd As New NpgsqlCommand(sql, con)
                For i = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
                Next
                Return action(cmd)
            End Using
        End Using
    End Function
End Class
