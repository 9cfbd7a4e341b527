' Reorganises widget catalogs through raw SQL run by an Entity Framework migration. Up sends one
' T-SQL batch that does anything only while a catalog named 'Statistics' exists, so running it
' again after success changes nothing. Down undoes it with four unguarded batches run in order.
Imports System.Data.Entity.Migrations

Namespace Migrations
    Public Partial Class ConsolidateWidgetCatalogs
        Inherits DbMigration
    
        Public Overrides Sub Up()
            Dim updateCatalogSql As String = _GetUpdateCatalogSql()
            Sql(updateCatalogSql)
        End Sub


        Private Function _GetUpdateCatalogSql() As String
            ' The rename comes first so the later insert can find 'Metrics', and Miscellaneous
            ' links go before its catalog row so no link keeps that ID. Each cross-join insert
            ' adds one row per matching widget and catalog pair, or none if either name is absent.
            ' A delete's subquery that finds no name matches nothing, but a name stored twice
            ' makes the statement fail.
            Return "IF EXISTS (SELECT [ID] FROM [dbo].[WidgetCatalog] WHERE [Name] = 'Statistics') " & _
                   "BEGIN " & _
                     "UPDATE [dbo].[WidgetCatalog] SET [Name] = 'Metrics' WHERE [Name] = 'Statistics'; " & _
                     "DELETE FROM [dbo].[WidgetCatalogWidgets] WHERE [CatalogID] = (SELECT [ID] FROM [dbo].[WidgetCatalog] WHERE [Name] = 'General') AND [WidgetID] = (SELECT [ID] FROM [dbo].[Widgets] WHERE [Name] = 'Documents Recorded'); INSERT INTO dbo.WidgetCatalogWidgets (WidgetID, CatalogID) SELECT w.ID, wc.ID FROM dbo.Widgets w Cross Join dbo.WidgetCatalog wc WHERE w.Name = 'Documents Recorded' AND wc.Name = 'Metrics'; " & _
                     "DELETE FROM [dbo].[WidgetCatalogWidgets] WHERE [CatalogID] = (SELECT [ID] FROM [dbo].[WidgetCatalog] WHERE [Name] = 'Miscellaneous');" & _
                     "DELETE FROM [dbo].[WidgetCatalog] WHERE [Name] = 'Miscellaneous';" & _
                     "INSERT INTO dbo.WidgetCatalogWidgets (WidgetID, CatalogID) SELECT w.ID, wc.ID FROM dbo.Widgets w Cross Join dbo.WidgetCatalog wc WHERE w.Name = 'Weather' AND wc.Name = 'General'; " & _
                     "DELETE FROM [dbo].[WidgetCatalogWidgets] WHERE [CatalogID] = (SELECT [ID] FROM [dbo].[WidgetCatalog] WHERE [Name] = 'General') AND [WidgetID] = (SELECT [ID] FROM [dbo].[Widgets] WHERE [Name] = 'Citizen Activities'); " & _
                   "END"
        End Function


        Public Overrides Sub Down()
            ' The name goes back to 'Statistics' first because the next batch finds the catalog by
            ' that name.
            Sql("UPDATE [dbo].[WidgetCatalog] SET [Name] = 'Statistics' WHERE [Name] = 'Metrics'; ")
            Sql("DELETE FROM [dbo].[WidgetCatalogWidgets] WHERE CatalogId = (SELECT ID FROM WidgetCatalog WHERE Name = 'Statistics') AND WidgetID = (SELECT ID From Widgets WHERE Name = 'Documents Recorded'); INSERT INTO dbo.WidgetCatalogWidgets (WidgetID, CatalogID) SELECT w.ID, wc.ID FROM dbo.Widgets w Cross Join dbo.WidgetCatalog wc WHERE w.Name = 'Documents Recorded' AND wc.Name = 'General'; ")
            ' Miscellaneous is recreated before Weather is linked, since the cross join needs that
            ' catalog row to exist.
            Sql("INSERT INTO [dbo].[WidgetCatalog] ([Name]) VALUES ('Miscellaneous'); INSERT INTO dbo.WidgetCatalogWidgets (WidgetID, CatalogID) SELECT w.ID, wc.ID FROM dbo.Widgets w Cross Join dbo.WidgetCatalog wc WHERE w.Name = 'Weather' AND wc.Name = 'Miscellaneous'; DELETE FROM [dbo].[WidgetCatalogWidgets] WHERE CatalogId = (SELECT ID FROM WidgetCatalog WHERE Name = 'General') AND WidgetID = (SELECT ID From Widgets WHERE Name = 'Weather'); ")
            Sql("INSERT INTO dbo.WidgetCatalogWidgets (WidgetID, CatalogID) SELECT w.ID, wc.ID FROM dbo.Widgets w Cross Join dbo.WidgetCatalog wc WHERE w.Name = 'Citizen Activities' AND wc.Name = 'General'; ")
        End Sub
    End Class
End Namespace
