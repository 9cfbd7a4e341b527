' A stand-in for SQL Server. The provider manifest and the SQL of every query and save come from
' EF's own SqlProviderServices; their commands run on SQLite through StandInCommand. Creating the
' database creates the tables of the store model in the SQLite file.
Imports System.Data
Imports System.Data.Common
Imports System.Data.Entity.Core.Common
Imports System.Data.Entity.Core.Common.CommandTrees
Imports System.Data.Entity.Core.Metadata.Edm
Imports System.Data.Entity.SqlServer
Imports System.IO

Public Class StandInProviderServices
    Inherits DbProviderServices

    Public Shared ReadOnly Instance As New StandInProviderServices()

    Private Shared ReadOnly Property SqlServer As DbProviderServices = SqlProviderServices.Instance

    Protected Overrides Function GetDbProviderManifestToken(connection As DbConnection) As String
        Return "2008"
    End Function

    Protected Overrides Function GetDbProviderManifest(manifestToken As String) As DbProviderManifest
        Return SqlServer.GetProviderManifest(manifestToken)
    End Function

    Protected Overrides Function CreateDbCommandDefinition(providerManifest As DbProviderManifest, commandTree As DbCommandTree) As DbCommandDefinition
        Return New StandInCommandDefinition(SqlServer.CreateCommandDefinition(providerManifest, commandTree))
    End Function

    Protected Overrides Function DbDatabaseExists(connection As DbConnection, commandTimeout As Integer?, storeItemCollection As StoreItemCollection) As Boolean
        Return File.Exists(DirectCast(connection, StandInConnection).FilePath)
    End Function

    ''' <summary>
    ''' Creates a table for each entity set of the store model; a single integer identity key
    ''' becomes INTEGER PRIMARY KEY AUTOINCREMENT.
    ''' </summary>
    Protected Overrides Sub DbCreateDatabase(connection As DbConnection, commandTimeout As Integer?, storeItemCollection As StoreItemCollection)
        Dim statements As New List(Of String)
        For Each entitySet In storeItemCollection.GetItems(Of EntityContainer)().SelectMany(Function(c) c.BaseEntitySets.OfType(Of EntitySet)())
            Dim keys = entitySet.ElementType.KeyProperties
            Dim identityKey = keys.Count = 1 AndAlso keys(0).StoreGeneratedPattern = StoreGeneratedPattern.Identity
            Dim columns = entitySet.ElementType.Properties.Select(
                Function(p) If(identityKey AndAlso keys.Contains(p), $"[{p.Name}] INTEGER PRIMARY KEY AUTOINCREMENT",
                               $"[{p.Name}] {p.TypeName.Replace("(max)", "")}{If(p.Nullable, "", " NOT NULL")}")).ToList()
            If Not identityKey Then columns.Add($"PRIMARY KEY ({String.Join(", ", keys.Select(Function(k) $"[{k.Name}]"))})")
            statements.Add($"CREATE TABLE [{If(entitySet.Table, entitySet.Name)}] ({String.Join(", ", columns)})")
        Next
        Dim wasClosed = connection.State = ConnectionState.Closed
        If wasClosed Then connection.Open()
        Try
            Using command = connection.CreateCommand()
                command.CommandText = String.Join(";" & vbLf, statements)
                command.ExecuteNonQuery()
            End Using
        Finally
            If wasClosed Then connection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Makes each command of EF's SQL Server definition a stand-in command with the same text and
    ''' parameters.
    ''' </summary>
    Private Class StandInCommandDefinition
        Inherits DbCommandDefinition

        Private ReadOnly _sqlServer As DbCommandDefinition

        Public Sub New(sqlServer As DbCommandDefinition)
            _sqlServer = sqlServer
        End Sub

        Public Overrides Function CreateCommand() As DbCommand
            Dim prototype = _sqlServer.CreateCommand()
            Dim command As New StandInCommand() With {.CommandText = prototype.CommandText}
            command.Parameters.AddRange(prototype.Parameters.Cast(Of DbParameter)().ToArray())
            Return command
        End Function
    End Class
End Class
