' Adds a 'View Inactive Book Vault Records' security key and grants it to every role that can
' already open the book vault. Up has to run its two inserts in order: first the Keys row, then
' RoleKeys rows copied from the roles that hold 'access_book_vault'. Down reverses them, removing
' the grants before the key. UpdateDescriptions lists both steps under the sprint 3 release
' string.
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
    Public NotInheritable Class ViewInactiveBookVaultRecordsKey
        Inherits DbMigration
        Implements IMigrationMetadata
        Implements IDBUpdate

        Private ReadOnly Resources As New ResourceManager(GetType(ViewInactiveBookVaultRecordsKey))

        Private Const SPRINT_1_RELEASE_VERSION As String = "2017.3.1"
        Private Const SPRINT_2_RELEASE_VERSION As String = "2017.3.2"
        Private Const SPRINT_3_RELEASE_VERSION As String = "2017.3.3"
        Private Const SPRINT_4_RELEASE_VERSION As String = "2017.3.4"

        Private ReadOnly Property IMigrationMetadata_Id() As String Implements IMigrationMetadata.Id
            Get
                Return "201705031804130_2017_3_1"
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
                dbUpdates.Add(New DBUpdate("Adding 'View Inactive Book Vault Records' security key", SPRINT_3_RELEASE_VERSION))
                ' There is one entry for each SQL step in Up, so this list needs updating whenever
                ' a step is added or removed.
                dbUpdates.Add(New DBUpdate("Grant access to view inactive book vault records for roles with book vault access", SPRINT_3_RELEASE_VERSION))
                Return dbUpdates
            End Get
        End Property

        Public Overrides Sub Up()
            ' Uses the same lookup by group name as the other key migrations, so if no 'Book
            ' Vault' group exists, no key row is inserted.
            Sql("INSERT INTO [dbo].[Keys] ([KeyID], [KeyGroupID], [KeyName], [Description], [Warning]) SELECT 'bv_view_inactivate_records', KeyGroupID, 'View Inactive Book Vault Records', '', 0 FROM KeyGroups WHERE GroupName = 'Book Vault'")
            ' Each role holding 'access_book_vault' gets a matching grant. For example, if roles 2
            ' and 5 hold it, the rows (2, 'bv_view_inactivate_records') and (5,
            ' 'bv_view_inactivate_records') are added. Roles that gain book vault access later get
            ' nothing from this step.
            Sql("INSERT INTO [dbo].[RoleKeys] ([RoleID], [KeyID]) SELECT RoleID , 'bv_view_inactivate_records' From RoleKeys WHERE KeyID = 'access_book_vault' ")
        End Sub

        Public Overrides Sub Down()
            ' Grants are deleted first so that no RoleKeys row is left naming a key that no longer
            ' exists in Keys.
            Sql("DELETE FROM [dbo].[RoleKeys] WHERE KeyID = 'bv_view_inactivate_records'")
            Sql("DELETE FROM KEYS WHERE KEYID = 'bv_view_inactivate_records'")
        End Sub

    End Class
End Namespace
