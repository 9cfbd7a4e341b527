' Maps MarriageFieldEntity to the MarriageFields table, with a database-generated key and a
' required description.
Imports System.CodeDom.Compiler
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
Public Class MarriageFieldEntityMap
   Inherits EntityTypeConfiguration(Of MarriageFieldEntity)

   <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.POCO_EntityTypeConfiguration__LINQ)>
   Public Sub New()

      ' Table & Column Mappings
      Me.ToTable("MarriageFields")
      Me.HasKey(Function(x) x.MarriageFieldId)

      ' With the Identity option, the database picks MarriageFieldID on insert and EF reads it
      ' back after saving, so new rows can leave it at zero.
      Me.Property(Function(x) x.MarriageFieldId).HasColumnName("MarriageFieldID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
      ' Description may not be null. With EF validation on, a value longer than 50 characters is
      ' rejected at SaveChanges before any SQL runs.
      Me.Property(Function(x) x.Description).HasColumnName("Description").IsRequired().IsUnicode(False).HasColumnType("varchar").HasMaxLength(50)

   End Sub
End Class
End Namespace
