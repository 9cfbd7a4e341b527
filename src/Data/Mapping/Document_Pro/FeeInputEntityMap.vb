' Configures how Entity Framework maps FeeInputEntity onto the FeeInputs table: FeeInputID is the
' key, six string properties get length caps, and ten properties are tied to explicitly named
' columns.
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
Public Class FeeInputEntityMap
    Inherits System.Data.Entity.ModelConfiguration.EntityTypeConfiguration(Of FeeInputEntity)

    <System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
    Public Sub New()

        'Primary Key
        Me.HasKey(Function(t As FeeInputEntity) t.FeeInputID)

        ' Length caps are checked by EF validation on save by default and set the column size when
        ' EF creates the schema; Type allows only 2 characters, so a longer code fails before
        ' reaching the database.
        Me.Property(Function(t As FeeInputEntity) t.Name).HasMaxLength(50)
        Me.Property(Function(t As FeeInputEntity) t.Code).HasMaxLength(20)
        Me.Property(Function(t As FeeInputEntity) t.Type).HasMaxLength(2)
        Me.Property(Function(t As FeeInputEntity) t.InternalType).HasMaxLength(12)
        Me.Property(Function(t As FeeInputEntity) t.LookupGroup).HasMaxLength(50)
        Me.Property(Function(t As FeeInputEntity) t.PRIAName).HasMaxLength(50)


        Me.ToTable("FeeInputs")
        ' These column names match the property names, so the calls pin the mapping: renaming a
        ' property keeps it bound to the same column.
        Me.Property(Function(t As FeeInputEntity) t.FeeInputID).HasColumnName("FeeInputID")
        Me.Property(Function(t As FeeInputEntity) t.Name).HasColumnName("Name")
        Me.Property(Function(t As FeeInputEntity) t.Code).HasColumnName("Code")
        Me.Property(Function(t As FeeInputEntity) t.Type).HasColumnName("Type")
        Me.Property(Function(t As FeeInputEntity) t.InternalType).HasColumnName("InternalType")
        Me.Property(Function(t As FeeInputEntity) t.SortOrder).HasColumnName("SortOrder")
        Me.Property(Function(t As FeeInputEntity) t.MaxLength).HasColumnName("MaxLength")
        Me.Property(Function(t As FeeInputEntity) t.CustomFieldID).HasColumnName("CustomFieldID")
        Me.Property(Function(t As FeeInputEntity) t.LookupGroup).HasColumnName("LookupGroup")
        Me.Property(Function(t As FeeInputEntity) t.PRIAName).HasColumnName("PRIAName")

    End Sub
End Class
End Namespace
