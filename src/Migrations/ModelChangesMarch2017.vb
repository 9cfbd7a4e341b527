' Records a model snapshot as an Entity Framework migration without changing anything: Up and Down
' are empty, while EF keeps the Id in its history table and the Target resource as the model
' state. Unlike the migrations around it, it does not implement IDBUpdate, so it supplies no
' update descriptions.
Imports System
Imports System.CodeDom.Compiler
Imports System.Data.Entity.Migrations
Imports System.Data.Entity.Migrations.Infrastructure
Imports System.Resources
Imports Microsoft.VisualBasic

Namespace Migrations
    <GeneratedCode("EntityFramework.Migrations", "6.1.3-40302")>
    Public NotInheritable Class ModelChangesMarch2017
        Inherits DbMigration
        Implements IMigrationMetadata

        Private ReadOnly Resources As New ResourceManager(GetType(ModelChangesMarch2017))

        Private ReadOnly Property IMigrationMetadata_Id() As String Implements IMigrationMetadata.Id
            Get
                Return "201703281811074_2017_2_ModelChanges"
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
        ''' Nothing runs here, so applying the migration only adds its history row.
        ''' </summary>
        Public Overrides Sub Up()

        End Sub
        
        Public Overrides Sub Down()

        End Sub

    End Class
End Namespace
