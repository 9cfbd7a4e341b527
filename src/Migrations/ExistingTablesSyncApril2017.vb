' Records a migration that brings tables already present in the database into the Entity Framework
' model. Up and Down are empty, so applying it changes no schema. EF still writes its Id to the
' history table and keeps the Target snapshot as the baseline for the next migration's comparison.
' UpdateDescriptions reports the change under RELEASE_VERSION.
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
    Public NotInheritable Class ExistingTablesSyncApril2017
        Inherits DbMigration
        Implements IMigrationMetadata
        Implements IDBUpdate

        Private ReadOnly Resources As New ResourceManager(GetType(ExistingTablesSyncApril2017))

        ''' <summary>
        ''' This is a two-part release string, unlike the sprint-numbered strings the later
        ''' migrations use.
        ''' </summary>
        Private Const RELEASE_VERSION As String = "2017.3"

        Private ReadOnly Property IMigrationMetadata_Id() As String Implements IMigrationMetadata.Id
            Get
                Return "201704051922208_2017_3_ModelChanges"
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

        ''' <summary>
        ''' Builds a new one-item list on every read, so a caller that changes the list doesn't
        ''' affect what later reads return.
        ''' </summary>
        Public ReadOnly Property UpdateDescriptions As List(Of DBUpdate) Implements IDBUpdate.UpdateDescriptions
            Get
                Dim dbUpdates As New List(Of DBUpdate)
                dbUpdates.Add(New DBUpdate("Model Sync - Existing tables added to model", RELEASE_VERSION))
                Return dbUpdates
            End Get
        End Property

        ''' <summary>
        ''' Nothing runs here, so a database that lacks these tables won't get them from this
        ''' migration.
        ''' </summary>
        Public Overrides Sub Up()

        End Sub
        
        Public Overrides Sub Down()

        End Sub

    End Class
End Namespace
