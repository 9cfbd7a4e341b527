' Maps ActionItemEntity to the ActionItems table. It renames the key to ID and sortOrder to Sort,
' and requires a title.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro


Namespace Data.Mapping.Document_Pro
Public Class ActionItemEntityMap
    Inherits EntityTypeConfiguration(Of ActionItemEntity)

    <Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
    Public Sub New()

        Me.HasKey(Function(t) t.ActionItemId)

        ' Title gets its facets here and its column name further down. The calls build on the same
        ' property configuration, so the result is a required Title column of up to 250
        ' characters.
        Me.Property(Function(t) t.title).IsRequired.HasMaxLength(250)

        Me.ToTable("ActionItems")
        Me.Property(Function(t) t.ActionItemId).HasColumnName("ID")
        Me.Property(Function(t) t.title).HasColumnName("Title")
        Me.Property(Function(t) t.active).HasColumnName("Active")
        ' The property name differs from the column: sortOrder is stored in Sort.
        Me.Property(Function(t) t.sortOrder).HasColumnName("Sort")
        Me.Property(Function(t) t.type).HasColumnName("Type")

    End Sub
End Class
End Namespace
