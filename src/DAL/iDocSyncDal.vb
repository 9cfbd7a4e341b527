' Loads every row of the record sync queue as a list of entities, using a connection string fixed
' when the object is built. Each call opens its own data context, runs the query and disposes the
' context before returning.
Imports BrateNoCommon.Extensions
Imports BrateNoCommon.Maps
Imports DocuProCommon.Entities
Imports BrateNoCommon.Resources
Imports SoldaZa.Data
Imports SoldaZa.Repositories
Imports BrateNoSecUtil
Imports BrateNoCommon.Interfaces
Imports BrateNoCommon.Exceptions
Imports BrateNoCommon.Models
Imports System.Linq.Expressions
Imports System.Data.Entity
Imports System.Data.Entity.Core.Objects
Imports MoreLinq
Imports Z.EntityFramework.Extensions
Imports BrateNoCommon.Enums
Imports DocuProCommon.Core.Attributes
Imports System.Data.SqlClient

Namespace DAL
Public Class iDocSyncDal


#Region "Constructors"

    <ExcludeFromCodeCoverage>
    Public Sub New()
        ' The parameterless constructor takes the primary connection string from the application
        ' settings.
        _connectionString = My.Settings.PrimaryConnectionString
    End Sub

    <ExcludeFromCodeCoverage>
    Public Sub New(connectionString As String)
        Me._connectionString = connectionString
    End Sub
#End Region

#Region "Member Variables"


    ''' <summary>
    ''' This is set once by either constructor and shared by every query call.
    ''' </summary>
    Private ReadOnly _connectionString As String

#End Region

#Region "Methods"



    Public Function GetListOfSyncQueueItems() As List(Of RecordSyncQueueEntity)
        Dim RecordsSyncQueueEntityList As New List(Of RecordSyncQueueEntity)()

        Using ctx As New DocuProDataContext(_connectionString)
            ' No filter or ordering is applied, so every queued row is returned in whatever order
            ' the database yields.
            Dim RecordsSyncQueueEntityQuery As IQueryable(Of RecordSyncQueueEntity) = From recordSyncQueueEntity As RecordSyncQueueEntity In ctx.RecordSyncQueueEntities Select recordSyncQueueEntity

            ' The query is run here, inside the Using block, so the rows are loaded before the
            ' context is disposed.
            RecordsSyncQueueEntityList = RecordsSyncQueueEntityQuery.ToList()
        End Using
        ' An empty queue gives an empty list, not Nothing.
        Return RecordsSyncQueueEntityList
    End Function

#End Region
End Class
End Namespace
