' Marks the point at which every remaining table was added to the Entity Framework model, with no
' change to the database. Up and Down are both empty. The migration exists so that EF records its
' Id and the Target snapshot, which later migrations are compared against. UpdateDescriptions
' reports one entry under the sprint 3 release string.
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
    Public NotInheritable Class FinalAllTablesModelSync
        Inherits DbMigration
        Implements IMigrationMetadata
        Implements IDBUpdate

        Private ReadOnly Resources As New ResourceManager(GetType(FinalAllTablesModelSync))

        Private Const SPRINT_1_RELEASE_VERSION As String = "2017.3.1"
        Private Const SPRINT_2_RELEASE_VERSION As String = "2017.3.2"
        Private Const SPRINT_3_RELEASE_VERSION As String = "2017.3.3"
        Private Const SPRINT_4_RELEASE_VERSION As String = "2017.3.4"

        Private ReadOnly Property IMigrationMetadata_Id() As String Implements IMigrationMetadata.Id
            Get
                ' EF orders migrations by their Id, so this string decides when the migration
                ' applies, and renaming it would make EF treat it as pending.
                Return "201705042151318_2017_3_3_ModelChanges"
            End Get
        End Property

        Private ReadOnly Property IMigrationMetadata_Source() As String Implements IMigrationMetadata.Source
            Get
                Return Nothing
            End Get
        End Property

        Private ReadOnly Property IMigrationMetadata_Target() As String Implements IMigrationMetadata.Target
            Get
                ' GetString returns Nothing if the resource set has no 'Target' entry, which
                ' leaves EF with no model snapshot for this step.
                Return Resources.GetString("Target")
            End Get
        End Property

        Public ReadOnly Property UpdateDescriptions As List(Of DBUpdate) Implements IDBUpdate.UpdateDescriptions
            Get
                Dim dbUpdates As New List(Of DBUpdate)
                dbUpdates.Add(New DBUpdate("Final model sync - Added all tables to the model that had not been added (no db changes)", SPRINT_3_RELEASE_VERSION))
                Return dbUpdates
            End Get
        End Property

        ''' <summary>
        ''' Because Up and Down are empty, rolling back past this migration only removes its history
        ''' row.
        ''' </summary>
        Public Overrides Sub Up()

        End Sub
        
        Public Overrides Sub Down()

        End Sub

    End Class
End Namespace
