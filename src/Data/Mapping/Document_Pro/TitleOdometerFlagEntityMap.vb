' Maps TitleOdometerFlagEntity onto the TitleOdometerFlags table. It fixes the column name, SQL
' type and nullability of the generated key, the code, the display name and the active flag.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums
Namespace Data.Mapping.Document_Pro
	Public Class TitleOdometerFlagEntityMap
		Inherits EntityTypeConfiguration(Of TitleOdometerFlagEntity)
		<ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.Configuration)>
		Sub New()
			Me.ToTable("TitleOdometerFlags")
			Me.HasKey(Function(x) x.Id)
			Me.Property(Function(x) x.Id).HasColumnName("ID").IsRequired().[HasColumnType]("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
			' Code holds at most two non-Unicode characters, so a three-character value fails
			' length validation before any INSERT or UPDATE is sent.
			Me.Property(Function(x) x.Code).HasColumnName("Code").IsOptional().IsUnicode(False).[HasColumnType]("varchar").HasMaxLength(2)
			Me.Property(Function(x) x.Name).HasColumnName("Name").IsOptional().IsUnicode(False).[HasColumnType]("varchar").HasMaxLength(30)
			Me.Property(Function(x) x.Active).HasColumnName("Active").IsOptional().[HasColumnType]("bit")
		End Sub
	End Class
End Namespace
