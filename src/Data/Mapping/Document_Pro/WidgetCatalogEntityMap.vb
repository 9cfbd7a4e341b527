' Maps the widget catalog entity to the WidgetCatalog table. It has a bigint identity key and a
' required name.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
	Public Class WidgetCatalogEntityMap
		Inherits EntityTypeConfiguration(Of WidgetCatalogEntity)

		<ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.NotImplemented)>
		Public Sub New()
			' Primary Key
			HasKey(Function(x) x.Id)

			' Properties
			' Table & Column Mappings
			ToTable("WidgetCatalog")
			Me.Property(Function(x) x.Id).HasColumnName("ID").IsRequired().HasColumnType("bigint").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
			' The name is a required non-Unicode varchar(50), so a null name or one longer than 50
			' characters will not fit the column.
			Me.Property(Function(x) x.Name).HasColumnName("Name").IsRequired().IsUnicode(False).HasColumnType("varchar").HasMaxLength(50)
		End Sub

	End Class

End Namespace
