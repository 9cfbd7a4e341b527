' Maps TorrensConsiderationTypeEntity onto the TorrensConsiderationTypes table. ConsiderationID is
' the identity key, and Name and Active are nullable columns with fixed SQL types.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums
Namespace Data.Mapping.Document_Pro
	Public Class TorrensConsiderationTypeEntityMap
		Inherits EntityTypeConfiguration(Of TorrensConsiderationTypeEntity)
		<ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.Configuration)>
		Sub New()
			Me.ToTable("TorrensConsiderationTypes")
			Me.HasKey(Function(x) x.ConsiderationId)
			' Because the key is Identity, a new entity's ConsiderationId is left out of the
			' INSERT and replaced by the value the database assigns.
			Me.Property(Function(x) x.ConsiderationId).HasColumnName("ConsiderationID").IsRequired().[HasColumnType]("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
			' Name is stored as non-Unicode varchar of at most 150 characters.
			Me.Property(Function(x) x.Name).HasColumnName("Name").IsOptional().IsUnicode(False).[HasColumnType]("varchar").HasMaxLength(150)
			Me.Property(Function(x) x.Active).HasColumnName("Active").IsOptional().[HasColumnType]("bit")
		End Sub
	End Class
End Namespace
