' Maps ERejectionReasonEntity onto the eRejectionReasons table. It gives the database-generated
' key and the reason text, sort order and active flag their exact column names and SQL types.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro
Namespace Data.Mapping.Document_Pro
	Public Class ERejectionReasonEntityMap
		Inherits EntityTypeConfiguration(Of ERejectionReasonEntity)

		Sub New()
			Me.ToTable("eRejectionReasons")
			Me.HasKey(Function(x) x.ERejectionReasonId)
			Me.Property(Function(x) x.ERejectionReasonId).HasColumnName("eRejectionReasonID").IsRequired().[HasColumnType]("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
			' Reason is a nullable varchar(150), and IsUnicode(False) makes Entity Framework send
			' it as a non-Unicode parameter to match.
			Me.Property(Function(x) x.Reason).HasColumnName("Reason").IsOptional().IsUnicode(False).[HasColumnType]("varchar").HasMaxLength(150)
			Me.Property(Function(x) x.SortOrder).HasColumnName("SortOrder").IsOptional().[HasColumnType]("int")
			Me.Property(Function(x) x.Active).HasColumnName("Active").IsOptional().[HasColumnType]("bit")
		End Sub
	End Class
End Namespace
