' Migration that adds two permission keys, for deleting and for editing historical index images,
' and removes them on rollback. Up copies the KeyGroupID of the 'Historical Index' group from
' KeyGroups into each new Keys row. Down clears RoleKeys before Keys, so no role assignment still
' names a key once it is deleted.
Imports System.CodeDom.Compiler
Imports System.Data.Entity.Migrations
Imports System.Data.Entity.Migrations.Infrastructure
Imports System.Resources

Namespace Migrations

    <GeneratedCode("EntityFramework.Migrations", "6.1.3-40302")>
    Public NotInheritable Class AddHistoricalIndexImageKeys
        Inherits DbMigration
        Implements IMigrationMetadata

        Private ReadOnly Resources As ResourceManager = New ResourceManager(GetType(AddHistoricalIndexImageKeys))

        #Region "IMigrationMetadata Properties"

        Private ReadOnly Property Id() As String Implements IMigrationMetadata.Id
            Get
                Return "201702131646387_2017_2_4"
            End Get
        End Property

        Private ReadOnly Property Source() As String Implements IMigrationMetadata.Source
            Get
                Return Nothing
            End Get
        End Property

        Private ReadOnly Property Target() As String Implements IMigrationMetadata.Target
            Get
                Return Resources.GetString("Target")
            End Get
        End Property

        #End Region

        Public Overrides Sub Up()
            ' INSERT ... SELECT adds one row per matching group: none if no group is named
            ' 'Historical Index', and more than one if that name occurs more than once.
            Sql("INSERT INTO [dbo].[Keys] ([KeyID], [KeyGroupID], [KeyName], [Description], [Warning]) SELECT 'hi_delete_image', KeyGroupID, 'Delete Historical Index Images', '', 0 FROM KeyGroups WHERE GroupName = 'Historical Index'")
            Sql("INSERT INTO [dbo].[Keys] ([KeyID], [KeyGroupID], [KeyName], [Description], [Warning]) SELECT 'hi_edit_image', KeyGroupID, 'Edit Historical Index Images', '', 0 FROM KeyGroups WHERE GroupName = 'Historical Index'")
        End Sub

        Public Overrides Sub Down()
            ' Matching both KeyIDs in one IN list removes every row with those IDs, including
            ' repeats that Up could have created.
            Sql("DELETE FROM [dbo].[RoleKeys] WHERE KeyID IN ('hi_delete_image', 'hi_edit_image')")
            Sql("DELETE FROM [dbo].[Keys] WHERE KeyID IN ('hi_delete_image', 'hi_edit_image')")
        End Sub
    End Class
End Namespace
