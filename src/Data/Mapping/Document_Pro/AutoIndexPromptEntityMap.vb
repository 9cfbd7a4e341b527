' Maps AutoIndexPromptEntity to the AutoIndexPrompts table. It sets the key, two string limits and
' a column name for each property. FieldKey is the only required text, while ValueFound may be
' null.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro


Namespace Data.Mapping.Document_Pro
Public Class AutoIndexPromptEntityMap
    Inherits EntityTypeConfiguration(Of AutoIndexPromptEntity)

    <Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
    Public Sub New()

        Me.HasKey(Function(t) t.PromptId)

        Me.Property(Function(t) t.FieldKey).IsRequired.HasMaxLength(50)
        ' ValueFound has a length cap but no IsRequired, so a null value is allowed.
        Me.Property(Function(t) t.ValueFound).HasMaxLength(250)

        Me.ToTable("AutoIndexPrompts")
        Me.Property(Function(t) t.PromptId).HasColumnName("PromptID")
        Me.Property(Function(t) t.PromptTypeId).HasColumnName("PromptTypeID")
        Me.Property(Function(t) t.FieldKey).HasColumnName("FieldKey")
        Me.Property(Function(t) t.ValueFound).HasColumnName("ValueFound")
        Me.Property(Function(t) t.FieldEntryId).HasColumnName("FieldEntryID")
        ' The property is named DocumentId but the column is DocID, so raw SQL against this table
        ' must use DocID.
        Me.Property(Function(t) t.DocumentId).HasColumnName("DocID")
        Me.Property(Function(t) t.Handled).HasColumnName("Handled")

    End Sub
End Class
End Namespace
