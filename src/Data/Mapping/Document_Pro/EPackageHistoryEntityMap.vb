' Maps EPackageHistoryEntity onto the ePackageHistory table for Entity Framework. ID is the key,
' Details and Workstation get length caps, and every property gets an explicit column name, all
' set in the constructor.
Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.DocumentPro
Namespace Data.Mapping.Document_Pro
	Public Class EPackageHistoryEntityMap
		Inherits EntityTypeConfiguration(Of EPackageHistoryEntity)
		<ExcludeFromCodeCoverage>
		Sub New()
			' Primary Key
			Me.HasKey(Function(t) t.ID)

			' Properties
			Me.Property(Function(t) t.Details) _
				.HasMaxLength(255)

			Me.Property(Function(t) t.Workstation) _
				.HasMaxLength(50)

			' Table & Column Mappings
			Me.ToTable("ePackageHistory")

			Me.Property(Function(t) t.ID) _
				.HasColumnName("ID")

			Me.Property(Function(t) t.ePackageID) _
				.HasColumnName("ePackageID")

			Me.Property(Function(t) t.StatusID) _
				.HasColumnName("StatusID")

			Me.Property(Function(t) t.DateTime) _
				.HasColumnName("DateTime")

			Me.Property(Function(t) t.UserID) _
				.HasColumnName("UserID")

			Me.Property(Function(t) t.Title) _
				.HasColumnName("Title")

			' Property returns the same configuration object for Details as the earlier
			' HasMaxLength call, so the 255 limit and this column name both apply.
			Me.Property(Function(t) t.Details) _
				.HasColumnName("Details")

			Me.Property(Function(t) t.Workstation) _
				.HasColumnName("Workstation")
		End Sub
	End Class
End Namespace
