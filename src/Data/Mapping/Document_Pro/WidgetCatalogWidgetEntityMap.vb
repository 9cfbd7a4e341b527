' Maps the join rows that place widgets into catalogs onto the WidgetCatalogWidgets table.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
	Public Class WidgetCatalogWidgetEntityMap
		Inherits EntityTypeConfiguration(Of WidgetCatalogWidgetEntity)

		<ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.NotImplemented)>
		Public Sub New()
			' Primary Key
			HasKey(Function(t) New With {t.CatalogID, t.WidgetID})

			' Properties
			' Table & Column Mappings
			ToTable("WidgetCatalogWidgets")
			' The key is the CatalogID and WidgetID pair, so a widget may belong to many catalogs
			' but each pair is stored only once.
			Me.Property(Function(t) t.CatalogID).HasColumnName("CatalogID")
			Me.Property(Function(t) t.WidgetID).HasColumnName("WidgetID")
		End Sub
	End Class
End Namespace
