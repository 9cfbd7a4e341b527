' Syncs the Entity Framework model after TitleEntity.Released was made nullable, without altering
' the database. Up and Down are empty, so EF only records the Id and stores the Target snapshot,
' which later migrations are compared against. UpdateDescriptions pairs that single change with
' the sprint 1 release string.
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
    Public NotInheritable Class TitleReleasedNullableApril2017
        Inherits DbMigration
        Implements IMigrationMetadata
        Implements IDBUpdate

        Private ReadOnly Resources As New ResourceManager(GetType(TitleReleasedNullableApril2017))

        ''' <summary>
        ''' Only the sprint 1 string is declared because it is the only one this migration reports.
        ''' </summary>
        Private Const SPRINT_1_RELEASE_VERSION As String = "2017.3.1"

        Private ReadOnly Property IMigrationMetadata_Id() As String Implements IMigrationMetadata.Id
            Get
                Return "201704171706289_2017_3_1_ModelChanges"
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
                dbUpdates.Add(New DBUpdate("Model Sync - Update TitleEntity.Released to allow NULL", SPRINT_1_RELEASE_VERSION))
                Return dbUpdates
            End Get
        End Property

        ''' <summary>
        ''' No column change runs here, so the database column is left untouched and only the model
        ''' snapshot in Target reflects the nullable property.
        ''' </summary>
        Public Overrides Sub Up()

        End Sub

        Public Overrides Sub Down()

        End Sub

    End Class
End Namespace
