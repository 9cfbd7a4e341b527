' Maps class entities to the Classes table, keyed by ClassId, with ClassName limited to 30
' characters and both properties bound to explicitly named columns.
Imports System.Data.Entity.ModelConfiguration
Imports DiagCodeAnalysis = System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
  Public Class ClassEntityMap
    Inherits EntityTypeConfiguration(Of ClassEntity)
    <DiagCodeAnalysis.ExcludeFromCodeCoverage()>
    Public Sub New()
      MyBase.New
      ' Primary Key
      Me.HasKey(Function(t) t.ClassId)

      ' Properties
      Me.Property(Function(t) t.ClassName).HasMaxLength(30)

      ' Table & Column Mappings
      Me.ToTable("Classes")
      ' The key property ClassId reads and writes the ClassID column.
      Me.Property(Function(t) t.ClassId).HasColumnName("ClassID")
      Me.Property(Function(t) t.ClassName).HasColumnName("ClassName")
    End Sub
  End Class
End Namespace
