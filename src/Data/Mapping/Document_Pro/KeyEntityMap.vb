' Maps KeyEntity to the Keys table for Entity Framework, giving each column its name, SQL type,
' length and whether it may be null. EF reads this once the configuration is added to the model,
' so the values here must match the real table.
Imports System.CodeDom.Compiler
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
Public Class KeyEntityMap
   Inherits EntityTypeConfiguration(Of KeyEntity)

   <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.POCO_EntityTypeConfiguration__LINQ)>
   Public Sub New()

      ' Table & Column Mappings
      Me.ToTable("Keys")
      Me.HasKey(Function(x) x.KeyId)

      ' KeyID is a string key that the database does not generate, so each new key must have its
      ' value set in code before saving. It holds up to 50 non-Unicode characters.
      Me.Property(Function(x) x.KeyId).HasColumnName("KeyID").IsRequired().IsUnicode(False).HasColumnType("varchar").HasMaxLength(50).HasDatabaseGeneratedOption(DatabaseGeneratedOption.None)
      ' KeyGroupID here is a nullable int column. This map declares no relationship for it.
      Me.Property(Function(x) x.KeyGroupId).HasColumnName("KeyGroupID").IsOptional().HasColumnType("int")
      Me.Property(Function(x) x.KeyName).HasColumnName("KeyName").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(50)
      Me.Property(Function(x) x.Description).HasColumnName("Description").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4096)
      Me.Property(Function(x) x.Warning).HasColumnName("Warning").IsOptional().HasColumnType("bit")

   End Sub
End Class
End Namespace
