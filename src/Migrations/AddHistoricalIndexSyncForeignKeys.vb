' Applies an Entity Framework schema change to the historical index sync queue table and reports
' it as a release update. Up renames two ID columns, indexes the type, action and process columns,
' then ties each of them to its lookup table with a foreign key. Down undoes these steps in
' reverse order. The metadata properties let Entity Framework identify the migration and its
' target model, while UpdateDescriptions supplies the text for this database update.
Imports DocuProCommon.POCO
Imports System.Data.Entity.Migrations


Namespace Migrations
<System.CodeDom.Compiler.GeneratedCode("EntityFramework.Migrations", "6.4.0")>
Public NotInheritable Class AddHistoricalIndexSyncForeignKeys
    Inherits DbMigration
    Implements Infrastructure.IMigrationMetadata
    Implements IDBUpdate
    Private ReadOnly Resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(AddHistoricalIndexSyncForeignKeys))
    ''' <summary>
    ''' Shared by every DBUpdate this migration reports, so each one is tied to the same release.
    ''' </summary>
    Private Const RELEASE_VERSION As String = "2021.2.0.0"
    Public ReadOnly Property UpdateDescriptions As List(Of DBUpdate) Implements IDBUpdate.UpdateDescriptions
        Get
            Return New List(Of DBUpdate) From {New DBUpdate("Added foreign keys to historical index sync table.", RELEASE_VERSION)}
        End Get
    End Property

    Private ReadOnly Property IMigrationMetadata_Id As String Implements Infrastructure.IMigrationMetadata.Id
        Get
            ' Entity Framework records this Id in its migration history, so changing it would make
            ' an already applied migration look pending.
            Return "202102261717224_2021_2_4_4"
        End Get
    End Property

    Private ReadOnly Property IMigrationMetadata_Source As String Implements Infrastructure.IMigrationMetadata.Source
        Get
            Return Nothing
        End Get
    End Property

    Private ReadOnly Property IMigrationMetadata_Target As String Implements Infrastructure.IMigrationMetadata.Target
        Get
            ' Reads the stored model snapshot from this class's resource file, which Entity
            ' Framework compares against the current model.
            Return Resources.GetString("Target")
        End Get
    End Property

    Public Overrides Sub Up()
        RenameColumn(table:="dbo.HistoricalIndexRecordSyncQueue", name:="DocumentID", newName:="HistoricalIndexListingID")
        RenameColumn(table:="dbo.HistoricalIndexRecordSyncQueue", name:="ImageID", newName:="HistoricalIndexImageID")
        ' The indexes are created before the foreign keys on the same columns, so each key has a
        ' supporting index.
        CreateIndex("dbo.HistoricalIndexRecordSyncQueue", "TypeID")
        CreateIndex("dbo.HistoricalIndexRecordSyncQueue", "ActionID")
        CreateIndex("dbo.HistoricalIndexRecordSyncQueue", "ProcessID")
        AddForeignKey("dbo.HistoricalIndexRecordSyncQueue", "ActionID", "dbo.SyncActions", "ActionID")
        AddForeignKey("dbo.HistoricalIndexRecordSyncQueue", "TypeID", "dbo.SyncItemTypes", "TypeID")
        AddForeignKey("dbo.HistoricalIndexRecordSyncQueue", "ProcessID", "dbo.SyncProcesses", "ProcessID")
    End Sub

    Public Overrides Sub Down()
        ' The foreign keys are dropped before the indexes that back them, which is the reverse of
        ' the order in Up.
        DropForeignKey("dbo.HistoricalIndexRecordSyncQueue", "ProcessID", "dbo.SyncProcesses")
        DropForeignKey("dbo.HistoricalIndexRecordSyncQueue", "TypeID", "dbo.SyncItemTypes")
        DropForeignKey("dbo.HistoricalIndexRecordSyncQueue", "ActionID", "dbo.SyncActions")
        DropIndex("dbo.HistoricalIndexRecordSyncQueue", New String() {"ProcessID"})
        DropIndex("dbo.HistoricalIndexRecordSyncQueue", New String() {"ActionID"})
        DropIndex("dbo.HistoricalIndexRecordSyncQueue", New String() {"TypeID"})
        ' The renames run last and restore the original column names once the constraints and
        ' indexes are removed.
        RenameColumn(table:="dbo.HistoricalIndexRecordSyncQueue", name:="HistoricalIndexImageID", newName:="ImageID")
        RenameColumn(table:="dbo.HistoricalIndexRecordSyncQueue", name:="HistoricalIndexListingID", newName:="DocumentID")
    End Sub
End Class
End Namespace
