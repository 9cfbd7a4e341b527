' Maps RoleEntity onto the Roles table. RoleID is a database-generated int key, while RoleName and
' Description are nullable varchar columns with length limits.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums
Namespace Data.Mapping.Document_Pro
	Public Class RoleEntityMap
		Inherits EntityTypeConfiguration(Of RoleEntity)
		<ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.Configuration)>
		Sub New()
			Me.ToTable("Roles")
			Me.HasKey(Function(x) x.RoleId)
			Me.Property(Function(x) x.RoleId).HasColumnName("RoleID").IsRequired().[HasColumnType]("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
			' RoleName is capped at 20 characters, so a 21-character name is rejected by Entity
			' Framework validation on save rather than reaching the database.
			Me.Property(Function(x) x.RoleName).HasColumnName("RoleName").IsOptional().IsUnicode(False).[HasColumnType]("varchar").HasMaxLength(20)
			Me.Property(Function(x) x.Description).HasColumnName("Description").IsOptional().IsUnicode(False).[HasColumnType]("varchar").HasMaxLength(125)
		End Sub
	End Class
End Namespace
