' Maps EPackageRejectionEntity onto the ePackageRejections table, fixing each column's name, SQL
' type and nullability, and for the text column its length as well.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro
Namespace Data.Mapping.Document_Pro
	Public Class EPackageRejectionEntityMap
		Inherits EntityTypeConfiguration(Of EPackageRejectionEntity)
		Sub New()
			Me.ToTable("ePackageRejections")
			Me.HasKey(Function(x) x.Id)
			' Identity means Entity Framework leaves Id out of INSERT statements and reads the
			' value the database generates back into the entity after SaveChanges.
			Me.Property(Function(x) x.Id).HasColumnName("ID").IsRequired().[HasColumnType]("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
			Me.Property(Function(x) x.EPackageId).HasColumnName("ePackageID").IsRequired().[HasColumnType]("int")
			Me.Property(Function(x) x.DocumentSequence).HasColumnName("DocumentSequence").IsOptional().[HasColumnType]("int")
			Me.Property(Function(x) x.ERejectionReasonId).HasColumnName("eRejectionReasonID").IsRequired().[HasColumnType]("int")
			' IsUnicode(False) sends this value as varchar to match the column, and text longer
			' than 250 characters fails validation on save.
			Me.Property(Function(x) x.ERejectionText).HasColumnName("eRejectionText").IsOptional().IsUnicode(False).[HasColumnType]("varchar").HasMaxLength(250)
		End Sub
	End Class
End Namespace
