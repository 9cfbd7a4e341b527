Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums
Namespace Data.Mapping.Document_Pro
	''' <summary>
	''' <see cref="HistoricalIndexImageEntity"/> mapping configuration.
	''' </summary>
	''' <seealso cref="EntityTypeConfiguration(Of HistoricalIndexImageEntity)" />
	Public Class HistoricalIndexImageEntityMap
		Inherits EntityTypeConfiguration(Of HistoricalIndexImageEntity)
		''' <summary>
		''' Initializes a new instance of the <see cref="HistoricalIndexImageEntityMap"/> class.
		''' </summary>
		<ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.None)>
		Public Sub New()
			' Primary Key
			HasKey(Function(t) t.HistoricalIndexImageId)

			' Properties
			Me.Property(Function(t) t.HistoricalIndexListingId).IsRequired()
			' Required, so every image row must carry both a listing ID and a page number.
			Me.Property(Function(t) t.PageNumber).IsRequired()

			' Table & Column Mappings
			ToTable("HistoricalIndexImages")
			' The column names match the property names; stating them keeps the columns fixed if a
			' property is renamed.
			Me.Property(Function(t) t.HistoricalIndexImageId).HasColumnName("HistoricalIndexImageId")
			Me.Property(Function(t) t.HistoricalIndexListingId).HasColumnName("HistoricalIndexListingId")
			' No length or nullability is set here, so these follow conventions or the entity.
			Me.Property(Function(t) t.RelativePath).HasColumnName("RelativePath")
			Me.Property(Function(t) t.FileName).HasColumnName("FileName")
			Me.Property(Function(t) t.PageNumber).HasColumnName("PageNumber")
		End Sub
	End Class
End Namespace
