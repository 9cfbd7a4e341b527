' Maps KeyGroupEntity to the KeyGroups table, with a database-generated key and an optional group
' name.
Imports System.CodeDom.Compiler
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
Public Class KeyGroupEntityMap
   Inherits EntityTypeConfiguration(Of KeyGroupEntity)

   <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.POCO_EntityTypeConfiguration__LINQ)>
   Public Sub New()

      ' Table & Column Mappings
      Me.ToTable("KeyGroups")
      Me.HasKey(Function(x) x.KeyGroupId)

      ' With the Identity option, SQL Server assigns KeyGroupID on insert and EF copies it back
      ' into the entity after SaveChanges. A value set in code beforehand is not sent in the
      ' insert.
      Me.Property(Function(x) x.KeyGroupId).HasColumnName("KeyGroupID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
      Me.Property(Function(x) x.GroupName).HasColumnName("GroupName").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(50)

   End Sub
End Class
End Namespace
