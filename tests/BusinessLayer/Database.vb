Imports System.IO
Imports CylazaFx40.Sysatro.CAS.SqlDataLayer

''' <summary>
''' A fresh database from the library's schema.sql and sample-data.sql, made once for the
''' "Database" collection. The data helper reads its path from the BILLING_DB variable.
''' </summary>
Public Class DatabaseFixture
    Public Sub New()
        Dim folder As String = Path.Combine(Path.GetDirectoryName(New Uri(GetType(DatabaseFixture).Assembly.CodeBase).LocalPath), "Database")
        Dim file As String = Path.Combine(Path.GetTempPath(), "billing-test-" & Guid.NewGuid().ToString("N") & ".db")
        Environment.SetEnvironmentVariable("BILLING_DB", file)
        SqlHelper.ExecuteNonQuery(IO.File.ReadAllText(Path.Combine(folder, "schema.sql")))
        SqlHelper.ExecuteNonQuery(IO.File.ReadAllText(Path.Combine(folder, "sample-data.sql")))
    End Sub
End Class

<CollectionDefinition("Database")>
Public Class DatabaseCollection
    Implements ICollectionFixture(Of DatabaseFixture)
End Class
