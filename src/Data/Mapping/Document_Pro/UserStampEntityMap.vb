' Maps UserStampEntity onto the UserStamps table. ID is the database-generated key, and UserID and
' Filename are optional columns.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums
Namespace Data.Mapping.Document_Pro
	Public Class UserStampEntityMap
		Inherits EntityTypeConfiguration(Of UserStampEntity)
		<ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.Configuration)>
		Sub New()
			Me.ToTable("UserStamps")
			Me.HasKey(Function(x) x.Id)
			Me.Property(Function(x) x.Id).HasColumnName("ID").IsRequired().[HasColumnType]("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
			' UserID is optional here, so a stamp row may exist without a user.
			Me.Property(Function(x) x.UserId).HasColumnName("UserID").IsOptional().[HasColumnType]("int")
			' Filename is a nullable varchar(150), and a name over 150 characters fails Entity
			' Framework length validation on save.
			Me.Property(Function(x) x.Filename).HasColumnName("Filename").IsOptional().IsUnicode(False).[HasColumnType]("varchar").HasMaxLength(150)
		End Sub
	End Class
End Namespace
