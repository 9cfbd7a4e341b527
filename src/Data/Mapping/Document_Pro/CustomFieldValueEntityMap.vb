' Maps stored custom field values to the CustomFieldValues table, each row tying a field
' definition (FieldId) to a document (DocID) with a value of at most 256 characters.
Imports System.Data.Entity.ModelConfiguration
Imports DiagCodeAnalysis = System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
  Public Class CustomFieldValueEntityMap
    Inherits EntityTypeConfiguration(Of CustomFieldValueEntity)
    <DiagCodeAnalysis.ExcludeFromCodeCoverage()>
    Public Sub New()
      MyBase.New
      ' Primary Key
      Me.HasKey(Function(t) t.FieldValueId)

      ' Properties
      Me.Property(Function(t) t.FieldValue).HasMaxLength(256)

      ' Table & Column Mappings
      Me.ToTable("CustomFieldValues")
      Me.Property(Function(t) t.FieldValueId).HasColumnName("FieldValueID")
      ' FieldId and DocumentId are plain columns here; this map configures no navigation or
      ' foreign key relationship for them.
      Me.Property(Function(t) t.FieldId).HasColumnName("FieldID")
      Me.Property(Function(t) t.DocumentId).HasColumnName("DocID")
      Me.Property(Function(t) t.FieldValue).HasColumnName("FieldValue")
    End Sub
  End Class
End Namespace
