' Adds the 'Add Book Vault Records' security key as an Entity Framework 6 migration. EF calls Up
' when applying it and Down when rolling it back, and each runs raw SQL against the Keys table.
' The fixed Id and the resource-backed Target tie the class to EF's migration history.
' UpdateDescriptions gives the program a readable line and a release string for the change.
Imports System
Imports System.CodeDom.Compiler
Imports System.Data.Entity.Migrations
Imports System.Data.Entity.Migrations.Infrastructure
Imports System.Resources
Imports System.Collections.Generic
Imports DocuProCommon.POCO
Imports Microsoft.VisualBasic

Namespace Migrations
    <GeneratedCode("EntityFramework.Migrations", "6.1.3-40302")>
    Public NotInheritable Class AddBookVaultRecordsKey
        Inherits DbMigration
        Implements IMigrationMetadata
        Implements IDBUpdate

        ''' <summary>
        ''' Resources are looked up under this type's name, so the .resx file that holds Target has
        ''' to keep matching the class.
        ''' </summary>
        Private ReadOnly Resources As New ResourceManager(GetType(AddBookVaultRecordsKey))

        Private Const SPRINT_1_RELEASE_VERSION As String = "2017.3.1"
        Private Const SPRINT_2_RELEASE_VERSION As String = "2017.3.2"
        Private Const SPRINT_3_RELEASE_VERSION As String = "2017.3.3"
        Private Const SPRINT_4_RELEASE_VERSION As String = "2017.3.4"

        ''' <summary>
        ''' EF stores this Id in its migrations history table, and changing it makes EF treat the
        ''' migration as not yet applied.
        ''' </summary>
        Private ReadOnly Property IMigrationMetadata_Id() As String Implements IMigrationMetadata.Id
            Get
                Return "201705032037268_2017_3_2"
            End Get
        End Property

        Private ReadOnly Property IMigrationMetadata_Source() As String Implements IMigrationMetadata.Source
            Get
                Return Nothing
            End Get
        End Property

        Private ReadOnly Property IMigrationMetadata_Target() As String Implements IMigrationMetadata.Target
            Get
                Return Resources.GetString("Target")
            End Get
        End Property

        Public ReadOnly Property UpdateDescriptions As List(Of DBUpdate) Implements IDBUpdate.UpdateDescriptions
            Get
                Dim dbUpdates As New List(Of DBUpdate)
                ' Recorded under sprint 3, like the migrations written before it; the _2017_3_2 in the Id is not its release.
                dbUpdates.Add(New DBUpdate("Adding 'Add Book Vault Records' security key", SPRINT_3_RELEASE_VERSION))
                Return dbUpdates
            End Get
        End Property

        Public Overrides Sub Up()
            ' The key's group is found by name rather than by a fixed ID. One row is inserted for
            ' each KeyGroups row named 'Book Vault', and if that group is missing, none is
            ' inserted and no error is raised.
            Sql("INSERT INTO [dbo].[Keys] ([KeyID], [KeyGroupID], [KeyName], [Description], [Warning]) SELECT 'bv_add_records', KeyGroupID, 'Add Book Vault Records', '', 0 FROM KeyGroups WHERE GroupName = 'Book Vault'")
        End Sub

        Public Overrides Sub Down()
            ' Removes the key by its ID alone, so it undoes Up whichever group the row was
            ' attached to.
            Sql("DELETE FROM KEYS WHERE KEYID = 'bv_add_records'")
        End Sub

    End Class
End Namespace
