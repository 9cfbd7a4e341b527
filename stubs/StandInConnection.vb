' A stand-in for SQL Server. The connection takes the SQL Server connection string that the code
' passes and opens the SQLite file named by its Initial Catalog; transactions are SQLite ones.
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlClient
Imports Microsoft.Data.Sqlite

Public Class StandInConnection
    Inherits DbConnection

    Private _connectionString As String = String.Empty

    Public Sub New()
        ' EF requires a wrapping connection to raise the inner connection's state changes.
        AddHandler Inner.StateChange, Sub(sender, e) OnStateChange(e)
    End Sub

    Friend ReadOnly Property Inner As New SqliteConnection()
    Friend Property CurrentTransaction As StandInTransaction

    ''' <summary>The SQLite file: the Initial Catalog of the SQL Server connection string.</summary>
    Public ReadOnly Property FilePath As String
        Get
            Return New SqlConnectionStringBuilder(_connectionString).InitialCatalog
        End Get
    End Property

    Public Overrides Property ConnectionString As String
        Get
            Return _connectionString
        End Get
        Set(value As String)
            _connectionString = If(value, String.Empty)
            Inner.ConnectionString = New SqliteConnectionStringBuilder() With {.DataSource = FilePath}.ToString()
        End Set
    End Property

    Public Overrides ReadOnly Property Database As String
        Get
            Return FilePath
        End Get
    End Property

    Public Overrides ReadOnly Property DataSource As String
        Get
            ' The server named here is only reported, unlike SqlConnection, which connects to it;
            ' Open opens the SQLite file from the Initial Catalog instead.
            Return New SqlConnectionStringBuilder(_connectionString).DataSource
        End Get
    End Property

    Public Overrides ReadOnly Property ServerVersion As String
        Get
            ' This gives the SQLite library's version, where SqlConnection gives the SQL Server
            ' version string.
            Return Inner.ServerVersion
        End Get
    End Property

    Public Overrides ReadOnly Property State As ConnectionState
        Get
            Return Inner.State
        End Get
    End Property

    Protected Overrides ReadOnly Property DbProviderFactory As DbProviderFactory
        Get
            Return StandInProviderFactory.Instance
        End Get
    End Property

    Public Overrides Sub ChangeDatabase(databaseName As String)
        ' SqlConnection switches the current database here; this stub throws NotSupportedException
        ' instead.
        Throw New NotSupportedException()
    End Sub

    Public Overrides Sub Open()
        Inner.Open()
    End Sub

    Public Overrides Sub Close()
        Inner.Close()
    End Sub

    Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
        CurrentTransaction = New StandInTransaction(Me, Inner.BeginTransaction(isolationLevel))
        Return CurrentTransaction
    End Function

    Protected Overrides Function CreateDbCommand() As DbCommand
        Return New StandInCommand() With {.Connection = Me}
    End Function

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then Inner.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class

Public Class StandInTransaction
    Inherits DbTransaction

    Private ReadOnly _connection As StandInConnection

    Friend Sub New(connection As StandInConnection, inner As SqliteTransaction)
        _connection = connection
        Me.Inner = inner
    End Sub

    Friend ReadOnly Property Inner As SqliteTransaction

    Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
        Get
            Return Inner.IsolationLevel
        End Get
    End Property

    Protected Overrides ReadOnly Property DbConnection As DbConnection
        Get
            Return _connection
        End Get
    End Property

    Public Overrides Sub Commit()
        Inner.Commit()
        _connection.CurrentTransaction = Nothing
    End Sub

    Public Overrides Sub Rollback()
        Inner.Rollback()
        _connection.CurrentTransaction = Nothing
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then
            Inner.Dispose()
            If _connection.CurrentTransaction Is Me Then _connection.CurrentTransaction = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
