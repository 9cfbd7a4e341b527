' Maps custom field definitions to the CustomFields table, with the database generating each
' FieldId and the other properties bound to named columns.
Imports System.Data.Entity.ModelConfiguration
Imports DiagCodeAnalysis = System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.DocumentPro
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Data.Mapping.Document_Pro
  Public Class CustomFieldEntityMap
    Inherits EntityTypeConfiguration(Of CustomFieldEntity)
    <DiagCodeAnalysis.ExcludeFromCodeCoverage()>
    Public Sub New()
      MyBase.New
      ' Primary Key
      Me.HasKey(Function(t) t.FieldId)

      ' Properties
      Me.Property(Function(t) t.FieldName).HasMaxLength(30)
      ' FieldType holds at most four characters and FieldName at most 30; longer values are caught
      ' by validation on save rather than cut.
      Me.Property(Function(t) t.FieldType).HasMaxLength(4)
      ' Autogenerate field ID
      Me.Property(Function(t) t.FieldId).HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
      ' Table & Column Mappings
      Me.ToTable("CustomFields")
      ' FieldId is configured twice, as an identity and with its column name; both settings apply
      ' to the same property, so the database assigns the ID on insert and it is read back into
      ' the entity.
      Me.Property(Function(t) t.FieldId).HasColumnName("FieldID")
      Me.Property(Function(t) t.FieldGroupId).HasColumnName("FieldGroupID")
      Me.Property(Function(t) t.FieldName).HasColumnName("FieldName")
      Me.Property(Function(t) t.FieldType).HasColumnName("FieldType")
      Me.Property(Function(t) t.MaxLength).HasColumnName("MaxLength")
      Me.Property(Function(t) t.ListValues).HasColumnName("ListValues")
      Me.Property(Function(t) t.SortOrder).HasColumnName("SortOrder")
    End Sub
  End Class
End Namespace
