' Declares an Entity Framework 6 migration whose Up and Down are empty, so applying or reverting
' it runs no schema operations. It still supplies the Id and model snapshot that Entity Framework
' uses to track migrations. Through IDBUpdate it also reports one update description tagged with
' the 2020.2.0.0 release.
Imports System.CodeDom.Compiler
Imports System.Data.Entity.Migrations
Imports DocuProCommon.POCO

Namespace Migrations
    <GeneratedCodeAttribute("EntityFramework.Migrations", "6.4.0")>
    Public NotInheritable Class _2020_2_Sync
        Inherits DbMigration
        Implements System.Data.Entity.Migrations.Infrastructure.IMigrationMetadata, IDBUpdate

        ''' <summary>
        ''' Keyed to this class's type, so "Target" is read from the resources embedded for this
        ''' migration.
        ''' </summary>
        Private ReadOnly Resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(_2020_2_Sync))

        Private Const RELEASE_VERSION As String = "2020.2.0.0"

        Private ReadOnly Property IMigrationMetadata_Id() As String Implements System.Data.Entity.Migrations.Infrastructure.IMigrationMetadata.Id
            Get
                ' Entity Framework orders migrations by this Id, whose leading timestamp sets its
                ' place.
                Return "202004212155531_2020_2_Sync"
            End Get
        End Property

        Private ReadOnly Property IMigrationMetadata_Source() As String Implements System.Data.Entity.Migrations.Infrastructure.IMigrationMetadata.Source
            Get
                Return Nothing
            End Get
        End Property

        Private ReadOnly Property IMigrationMetadata_Target() As String Implements System.Data.Entity.Migrations.Infrastructure.IMigrationMetadata.Target
            Get
                ' Model snapshot that Entity Framework compares with the current model to detect
                ' pending changes.
                Return Resources.GetString("Target")
            End Get
        End Property

        Public ReadOnly Property UpdateDescriptions As List(Of DBUpdate) Implements IDBUpdate.UpdateDescriptions
            Get
                ' A new list is built on every read, so a caller's edits never reach later reads.
                Dim retVal = New List(Of DBUpdate)
                retVal.Add(New DBUpdate("Migration for syncing databases for the 2020.2 patch.", RELEASE_VERSION))
                Return retVal
            End Get
        End Property

        Public Overrides Sub Up()

        End Sub

        Public Overrides Sub Down()

        End Sub
    End Class
End Namespace
