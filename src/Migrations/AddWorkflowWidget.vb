' Migration that registers a pending workflow tasks widget, places it in a new 'Workflow' catalog
' and removes both on rollback. Up inserts the widget and the catalog, then links them in
' WidgetCatalogWidgets by matching their names. Down deletes the link first, then the catalog and
' the widget.
Imports System.CodeDom.Compiler
Imports System.Data.Entity.Migrations
Imports System.Data.Entity.Migrations.Infrastructure
Imports System.Resources
Imports DocuProCommon.Core
Imports DocuProCommon.Enums

Namespace Migrations

    <GeneratedCode("EntityFramework.Migrations", "6.1.3-40302")>
    Public NotInheritable Class AddWorkflowWidget
        Inherits DbMigration
        Implements IMigrationMetadata

        Private ReadOnly Resources As ResourceManager = New ResourceManager(GetType(AddWorkflowWidget))

        #Region "IMigrationMetadata Properties"

        Private ReadOnly Property Id() As String Implements IMigrationMetadata.Id
            Get
                Return "201702101704493_2017_2_3"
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
            ' The link below finds the widget by the description of
            ' WidgetControls.PendingWorkflowTasks, and Down deletes it by that enum's value, so
            ' this name and InternalKey are matched only while they equal those.
            Me.Sql("INSERT INTO [dbo].[Widgets] ([Name], [InternalKey]) VALUES ('Pending Workflow Tasks', 8)")
            Me.Sql("INSERT INTO [dbo].[WidgetCatalog] ([Name]) VALUES ('Workflow')")
            ' The cross join pairs every widget with every catalog and the WHERE keeps only pairs
            ' with both names, so a repeated name on either side inserts one link per pair.
            Me.Sql("INSERT INTO dbo.WidgetCatalogWidgets (WidgetID, CatalogID) " & "SELECT w.ID, wc.ID FROM dbo.Widgets w Cross Join dbo.WidgetCatalog wc WHERE w.Name = '" & EnumHelpers.GetEnumDescription(WidgetControls.PendingWorkflowTasks) & "'" & " AND wc.Name = 'Workflow'")
        End Sub

        Public Overrides Sub Down()
            ' Holding the enum as an Integer constant lets it be concatenated into the SQL as a
            ' plain number.
            Const PENDINGID As Integer = WidgetControls.PendingWorkflowTasks
            ' The '=' subquery must return at most one ID, so if more than one widget has this
            ' name, SQL Server rejects the statement.
            Me.Sql("DELETE FROM dbo.WidgetCatalogWidgets " _
                            & "WHERE [WidgetID] = (SELECT [ID] FROM dbo.Widgets WHERE [Name] = '" _
                            & EnumHelpers.GetEnumDescription(WidgetControls.PendingWorkflowTasks) & "')")
            Me.Sql("DELETE FROM dbo.WidgetCatalog" & " WHERE NAME = 'Workflow'")
            Me.Sql("DELETE FROM [dbo].[Widgets] WHERE [InternalKey] = " & PENDINGID)
        End Sub
    End Class
End Namespace
