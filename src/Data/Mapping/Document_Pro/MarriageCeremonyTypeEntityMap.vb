Imports System.CodeDom.Compiler
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
''' <summary>
''' Entity Framework code-first mapping from MarriageCeremonyTypeEntity to the MarriageCeremonyType
''' table; it applies only once added to a model builder's configurations.
''' </summary>
Public Class MarriageCeremonyTypeEntityMap
   Inherits EntityTypeConfiguration(Of MarriageCeremonyTypeEntity)

   <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.POCO_EntityTypeConfiguration__LINQ)>
   Public Sub New()

      ' Table & Column Mappings
      Me.ToTable("MarriageCeremonyType")
      Me.HasKey(Function(x) x.Id)

      ' Identity means the database assigns ID on insert, so any Id set in code for a new row is
      ' replaced after SaveChanges.
      Me.Property(Function(x) x.Id).HasColumnName("ID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
      ' Name must be present and at most 50 characters, or validation rejects the save.
      Me.Property(Function(x) x.Name).HasColumnName("Name").IsRequired().IsUnicode(False).HasColumnType("varchar").HasMaxLength(50)
      ' Active and Sort are nullable, so code that filters or orders on them must handle Nothing.
      Me.Property(Function(x) x.Active).HasColumnName("Active").IsOptional().HasColumnType("bit")
      Me.Property(Function(x) x.Sort).HasColumnName("Sort").IsOptional().HasColumnType("int")

   End Sub
End Class
End Namespace
