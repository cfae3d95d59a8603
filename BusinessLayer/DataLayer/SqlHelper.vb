Imports System.Configuration
Imports System.IO
Imports System.Web
Imports Mono.Data.Sqlite

Namespace CylazaFx40.Sysatro.CAS.SqlDataLayer
    ''' <summary>
    ''' Opens the billing database and runs SQL with positional parameters: the n-th argument is
    ''' @pn in the SQL text (@p0, @p1, ...). Dates are passed as ISO text, as they are stored.
    ''' </summary>
    Public Class SqlHelper

        ''' <summary>
        ''' The connection string: the environment variable BILLING_DB (a database file path, used
        ''' by the tests) wins; otherwise the connection string named "Billing" in the web.config.
        ''' |DataDirectory| and a relative Data Source are resolved against the site's App_Data
        ''' folder and the site's folder, because Mono.Data.Sqlite expands neither.
        ''' </summary>
        Public Shared Function ConnectionString() As String
            Dim dbPath As String = Environment.GetEnvironmentVariable("BILLING_DB")
            If Not String.IsNullOrEmpty(dbPath) Then Return "Data Source=" & dbPath & ";Version=3"
            Dim builder As New SqliteConnectionStringBuilder(ConfigurationManager.ConnectionStrings("Billing").ConnectionString)
            Dim appPath As String = If(HttpRuntime.AppDomainAppPath, AppDomain.CurrentDomain.BaseDirectory)
            Dim dataDir As String = If(TryCast(AppDomain.CurrentDomain.GetData("DataDirectory"), String), Path.Combine(appPath, "App_Data"))
            Dim source As String = builder.DataSource.Replace("|DataDirectory|", dataDir & Path.DirectorySeparatorChar)
            builder.DataSource = Path.Combine(appPath, source)
            Return builder.ConnectionString
        End Function

        Private Shared Function NewCommand(conn As SqliteConnection, sql As String, args() As Object) As SqliteCommand
            Dim cmd As New SqliteCommand(sql, conn)
            For i As Integer = 0 To args.Length - 1
                Dim value As Object = args(i)
                If TypeOf value Is Date Then value = CDate(value).ToString("yyyy-MM-dd HH:mm:ss")
                cmd.Parameters.AddWithValue("@p" & i, If(value, DBNull.Value))
            Next
            Return cmd
        End Function

        ''' <summary>Fills a DataTable from a query.</summary>
        Public Shared Function GetDataTable(sql As String, ParamArray args() As Object) As DataTable
            Using conn As New SqliteConnection(ConnectionString())
                conn.Open()
                Using cmd As SqliteCommand = NewCommand(conn, sql, args), adapter As New SqliteDataAdapter(cmd)
                    Dim dt As New DataTable()
                    adapter.Fill(dt)
                    Return dt
                End Using
            End Using
        End Function

        ''' <summary>The first column of the first row, or Nothing when there is no row.</summary>
        Public Shared Function ExecuteScalar(sql As String, ParamArray args() As Object) As Object
            Using conn As New SqliteConnection(ConnectionString())
                conn.Open()
                Using cmd As SqliteCommand = NewCommand(conn, sql, args)
                    Return cmd.ExecuteScalar()
                End Using
            End Using
        End Function

        ''' <summary>Runs a command and gives the number of rows it changed.</summary>
        Public Shared Function ExecuteNonQuery(sql As String, ParamArray args() As Object) As Integer
            Using conn As New SqliteConnection(ConnectionString())
                conn.Open()
                Using cmd As SqliteCommand = NewCommand(conn, sql, args)
                    Return cmd.ExecuteNonQuery()
                End Using
            End Using
        End Function

        ''' <summary>
        ''' Runs work inside one transaction: each call of the function work is given runs one
        ''' command (SQL, arguments) and gives its ExecuteScalar result. Committed when work
        ''' returns, rolled back when it throws.
        ''' </summary>
        Public Shared Sub ExecuteInTransaction(work As Action(Of Func(Of String, Object(), Object)))
            Using conn As New SqliteConnection(ConnectionString())
                conn.Open()
                Using tran As SqliteTransaction = conn.BeginTransaction()
                    work(Function(sql As String, args() As Object)
                             Using cmd As SqliteCommand = NewCommand(conn, sql, args)
                                 cmd.Transaction = tran
                                 Return cmd.ExecuteScalar()
                             End Using
                         End Function)
                    tran.Commit()
                End Using
            End Using
        End Sub
    End Class
End Namespace
