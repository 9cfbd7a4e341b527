Imports System.Data.Entity
Imports System.Data.Entity.Infrastructure
Imports System.IO

''' <summary>
''' Empty databases on the SQL Server stand-in, one SQLite file each.
''' </summary>
Friend Module TestDatabase
    Private ReadOnly Folder As New Lazy(Of String)(
        Function()
            DbConfiguration.SetConfiguration(New SqlServerStandIn.StandInConfiguration())
            Return Directory.CreateTempSubdirectory("soldaza-tests").FullName
        End Function)

    ''' <summary>The SQL Server connection string of a database that does not exist yet.</summary>
    Public Function NewConnectionString() As String
        Return $"Data Source=localhost;Initial Catalog={Path.Combine(Folder.Value, Guid.NewGuid().ToString("N"))}.db;Integrated Security=True"
    End Function

    ''' <summary>Creates the tables of the context's model in a new database.</summary>
    Public Function Create(Of TContext As DbContext)(newContext As Func(Of String, TContext)) As String
        Dim connectionString = NewConnectionString()
        Using context = newContext(connectionString)
            DirectCast(context, IObjectContextAdapter).ObjectContext.CreateDatabase()
        End Using
        Return connectionString
    End Function
End Module
