''' <summary>Puts the tests' own hospital data (TestData.sql) into the database, replacing any before.</summary>
Public Class TestData
    Public Shared Sub Reset()
        Db.Execute(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TestData.sql")))
    End Sub
End Class
