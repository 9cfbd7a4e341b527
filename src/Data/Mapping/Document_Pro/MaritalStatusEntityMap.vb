' Maps MaritalStatusEntity to the MaritalStatus table. The key and length rules come first and the
' table and column names after, and EF merges repeated Property calls on the same property into
' one setting.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration.Conventions
Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
Public Class MaritalStatusEntityMap
   Inherits EntityTypeConfiguration(Of MaritalStatusEntity)

   <ExcludeFromCodeCoverage>
   Public Sub New()
      Me.HasKey(Function(t) t.MaritalStatusID)

      ' Because generation is None, each status row needs its ID set in code before it is saved.
      Me.Property(Function(t) t.MaritalStatusID) _
          .HasDatabaseGeneratedOption(DatabaseGeneratedOption.None)

      ' Status may not be null and holds at most 20 characters, stored as non-Unicode by the later
      ' call.
      Me.Property(Function(t) t.Status) _
          .IsRequired() _
          .HasMaxLength(20)

      ' Table & Column Mappings
      Me.ToTable("MaritalStatus")

      Me.Property(Function(t) t.MaritalStatusID).HasColumnName("MaritalStatusID")
      Me.Property(Function(t) t.Status).HasColumnName("Status").IsUnicode(False).IsRequired
   End Sub
End Class
End Namespace
