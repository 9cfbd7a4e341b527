' Maps AutoIndexFieldEntryEntity to the AutoIndexFieldEntries table. It names the key and four
' columns, and limits FieldName. All other facets come from EF's conventions.
Imports System.Data.Entity.ModelConfiguration
Imports System.Data.SqlClient
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProSecUtil.SecureCRUD
Imports MoreLinq

Namespace Data.Mapping.Document_Pro
Public Class AutoIndexFieldEntryEntityMap
    Inherits EntityTypeConfiguration(Of AutoIndexFieldEntryEntity)

    <Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
    Public Sub New()
        Me.HasKey(Function(t) t.FieldEntryId)

        ' FieldName must be present and at most 50 characters; its column name is set separately
        ' below.
        Me.Property(Function(t) t.FieldName).IsRequired.HasMaxLength(50)

        Me.ToTable("AutoIndexFieldEntries")
        Me.Property(Function(t) t.FieldEntryId).HasColumnName("FieldEntryID")
        ' DocumentId keeps the full DocumentID column name here, while some sibling tables store
        ' the same kind of value as DocID.
        Me.Property(Function(t) t.DocumentId).HasColumnName("DocumentID")
        Me.Property(Function(t) t.FieldName).HasColumnName("FieldName")
        Me.Property(Function(t) t.Confidence).HasColumnName("Confidence")
        Me.Property(Function(t) t.ItemId).HasColumnName("ItemID")

    End Sub

End Class
End Namespace
