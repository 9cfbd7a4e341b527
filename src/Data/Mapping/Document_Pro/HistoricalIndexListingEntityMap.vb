Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums
Namespace Data.Mapping.Document_Pro
	''' <summary>
	''' <see cref="HistoricalIndexListingEntity"/> mapping configuration.
	''' </summary>
	''' <seealso cref="EntityTypeConfiguration(Of HistoricalIndexListingEntity)" />
	Public Class HistoricalIndexListingEntityMap
		Inherits EntityTypeConfiguration(Of HistoricalIndexListingEntity)
		''' <summary>
		''' Initializes a new instance of the <see cref="HistoricalIndexListingEntityMap"/> class.
		''' </summary>
		<ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.None)>
		Public Sub New()
			' Primary Key
			HasKey(Function(t) t.HistoricalIndexListingId)

			' Properties
			Me.Property(Function(t) t.Name).IsRequired() _
				.HasMaxLength(100)

			' Table & Column Mappings
			ToTable("HistoricalIndexListings")
			' Only ParentId has a column name that differs from its property name.
			Me.Property(Function(t) t.HistoricalIndexListingId).HasColumnName("HistoricalIndexListingId")
			Me.Property(Function(t) t.Name).HasColumnName("Name")
			' This map sets only the name; type and nullability come from the property type.
			Me.Property(Function(t) t.Restricted).HasColumnName("Restricted")
			' Holds a listing ID, but no relationship to the parent is declared here.
			Me.Property(Function(t) t.ParentId).HasColumnName("ParentID")
			Me.Property(Function(t) t.Removed).HasColumnName("Removed")
		End Sub
	End Class
End Namespace
