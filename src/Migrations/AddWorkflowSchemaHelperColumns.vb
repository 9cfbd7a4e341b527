' Migration that adds three helper columns to WorkflowSchemas, a department link, an instrument
' link and a private-image flag, and removes them on rollback. Up adds the columns before creating
' foreign keys on them, since a constraint needs its column to exist. Down reverses that order,
' dropping the named constraints before the columns they cover.
Imports System.CodeDom.Compiler
Imports System.Data.Entity.Migrations
Imports System.Data.Entity.Migrations.Infrastructure
Imports System.Resources

Namespace Migrations

    <GeneratedCode("EntityFramework.Migrations", "6.1.3-40302")>
    Public NotInheritable Class AddWorkflowSchemaHelperColumns
        Inherits DbMigration
        Implements IMigrationMetadata

        Private ReadOnly Resources As ResourceManager = New ResourceManager(GetType(AddWorkflowSchemaHelperColumns))

        #Region "IMigrationMetadata Properties"

        Private ReadOnly Property Id() As String Implements IMigrationMetadata.Id
            Get
                Return "201701301640209_2017_2_2"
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
            ' Both ID columns are nullable, so existing schemas get NULL and the foreign keys
            ' added below accept rows with no helper department or instrument.
            AddColumn("dbo.WorkflowSchemas", "HelperDeptID", Function(c) c.Int(nullable:=True))
            AddColumn("dbo.WorkflowSchemas", "HelperInstrumentID", Function(c) c.Int(nullable:=True))
            ' The column is not nullable, so the default of 0 is what fills existing rows when it
            ' is added; they all start as false.
            AddColumn("dbo.WorkflowSchemas", "HelperPrivateImage", Function(c) c.Boolean(nullable:=False, defaultValueSql:="0"))
            ' The constraints get explicit names so Down can drop them by exactly these names.
            Sql("ALTER TABLE [dbo].[WorkflowSchemas] ADD CONSTRAINT FK_WorkflowSchemas_Departments FOREIGN KEY (HelperDeptID) REFERENCES [dbo].[Departments] (DeptID);")
            Sql("ALTER TABLE [dbo].[WorkflowSchemas] ADD CONSTRAINT FK_WorkflowSchemas_Instruments FOREIGN KEY (HelperInstrumentID) REFERENCES [dbo].[Instruments] (InstrumentID);")
        End Sub

        Public Overrides Sub Down()
            Sql("ALTER TABLE dbo.WorkflowSchemas DROP CONSTRAINT FK_WorkflowSchemas_Departments;")
            Sql("ALTER TABLE dbo.WorkflowSchemas DROP CONSTRAINT FK_WorkflowSchemas_Instruments;")

            ' The columns are dropped only after their constraints, since a column that a foreign
            ' key still uses cannot be dropped.
            DropColumn("dbo.WorkflowSchemas", "HelperDeptID")
            DropColumn("dbo.WorkflowSchemas", "HelperInstrumentID")
            DropColumn("dbo.WorkflowSchemas", "HelperPrivateImage")
        End Sub
    End Class
End Namespace
