' Adds the WorkflowFields table to the Entity Framework model without changing the database. Up
' and Down are empty, and the migration matters only for its Id in EF's history and the Target
' snapshot that later migrations are compared with. UpdateDescriptions reports the change under
' the sprint 3 release string.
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
    Public NotInheritable Class WorkflowFieldsTableMay2017
        Inherits DbMigration
        Implements IMigrationMetadata
        Implements IDBUpdate

        Private ReadOnly Resources As New ResourceManager(GetType(WorkflowFieldsTableMay2017))

        Private Const SPRINT_3_RELEASE_VERSION As String = "2017.3.3"

        Private ReadOnly Property IMigrationMetadata_Id() As String Implements IMigrationMetadata.Id
            Get
                ' The release in this Id's text is not the sprint 3 string reported below, but the
                ' Id must stay as it is because EF matches history rows by it.
                Return "201705031742405_2017_3_2_ModelChanges"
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
                dbUpdates.Add(New DBUpdate("Model Sync - Added WorkflowFields table to model", SPRINT_3_RELEASE_VERSION))
                Return dbUpdates
            End Get
        End Property

        ''' <summary>
        ''' No table is created here, so a database without WorkflowFields won't get one from this
        ''' migration.
        ''' </summary>
        Public Overrides Sub Up()

        End Sub

        Public Overrides Sub Down()

        End Sub

    End Class
End Namespace
