' Maps TorrensMemorialEntity onto the TorrensMemorials table, giving each column its SQL type,
' nullability and length. MemorialID is the identity key, and CertificateID and DocumentID are
' required ints. The remaining text, date, money and ordering columns are optional. Only column
' facets are set here, and no relationships to other entities are configured.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums
Namespace Data.Mapping.Document_Pro
	Public Class TorrensMemorialEntityMap
		Inherits EntityTypeConfiguration(Of TorrensMemorialEntity)
		<ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.Configuration)>
		Sub New()
			Me.ToTable("TorrensMemorials")
			Me.HasKey(Function(x) x.MemorialId)
			Me.Property(Function(x) x.MemorialId).HasColumnName("MemorialID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
			Me.Property(Function(x) x.CertificateId).HasColumnName("CertificateID").IsRequired().HasColumnType("int")
			Me.Property(Function(x) x.DocumentId).HasColumnName("DocumentID").IsRequired().HasColumnType("int")
			Me.Property(Function(x) x.DocumentNumber).HasColumnName("DocumentNumber").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(50)
			Me.Property(Function(x) x.InstrumentType).HasColumnName("InstrumentType").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(50)
			Me.Property(Function(x) x.RecordDateTime).HasColumnName("RecordDateTime").IsOptional().HasColumnType("datetime")
			Me.Property(Function(x) x.DocumentDate).HasColumnName("DocumentDate").IsOptional().HasColumnType("datetime")
			' Decimal(18, 2) keeps two digits after the point, so a value such as 1234.567 cannot
			' be stored exactly, and at most 16 digits fit before the point.
			Me.Property(Function(x) x.Consideration).HasColumnName("Consideration").IsOptional().HasColumnType("decimal").HasPrecision(18, 2)
			' RunningFavor uses the non-Unicode text type, and HasMaxLength(Integer.MaxValue)
			' marks it as effectively unbounded, so length validation does not restrict it.
			Me.Property(Function(x) x.RunningFavor).HasColumnName("RunningFavor").IsOptional().IsUnicode(False).HasColumnType("text").HasMaxLength(Integer.MaxValue)
			Me.Property(Function(x) x.Signature).HasColumnName("Signature").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(150)
			Me.Property(Function(x) x.SortOrder).HasColumnName("SortOrder").IsOptional().HasColumnType("int")
			Me.Property(Function(x) x.Notes).HasColumnName("Notes").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(150)
		End Sub
	End Class
End Namespace
