' A stand-in for SQL Server. It hands EF's SQL Server queries, saves and raw SQL to SQLite files:
' this configuration registers the stand-in provider under its own invariant name, makes it the
' default connection factory and scripts migrations with EF's own SQL Server generator.
Imports System.Data.Common
Imports System.Data.Entity
Imports System.Data.Entity.Infrastructure
Imports System.Data.Entity.SqlServer

Public Class StandInConfiguration
    Inherits DbConfiguration

    Public Const InvariantName As String = "SqlServerStandIn"

    Public Sub New()
        SetProviderFactory(InvariantName, StandInProviderFactory.Instance)
        SetProviderServices(InvariantName, StandInProviderServices.Instance)
        SetDefaultConnectionFactory(New StandInConnectionFactory())
        SetMigrationSqlGenerator(InvariantName, Function() New SqlServerMigrationSqlGenerator())
    End Sub
End Class

''' <summary>
''' Gives every connection string that a context is handed a stand-in connection.
''' </summary>
Public Class StandInConnectionFactory
    Implements IDbConnectionFactory

    Public Function CreateConnection(nameOrConnectionString As String) As DbConnection Implements IDbConnectionFactory.CreateConnection
        Return New StandInConnection() With {.ConnectionString = nameOrConnectionString}
    End Function
End Class

Public Class StandInProviderFactory
    Inherits DbProviderFactory

    Public Shared ReadOnly Instance As New StandInProviderFactory()

    Public Overrides Function CreateConnection() As DbConnection
        Return New StandInConnection()
    End Function
End Class
