' Maps MarriageFieldTypeEntity to the MarriageFieldTypes table keyed by MarriageFieldTypeID;
' Description must be present and at most 50 characters, so EF validation rejects a Nothing or
' longer value when saving.
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
Public Class MarriageFieldTypeEntityMap
    Inherits System.Data.Entity.ModelConfiguration.EntityTypeConfiguration(Of MarriageFieldTypeEntity)

    <System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
    Public Sub New()

        'Primary Key
        Me.HasKey(Function(t As MarriageFieldTypeEntity) t.MarriageFieldTypeID)

        ' Properties
        Me.Property(Function(t As MarriageFieldTypeEntity) t.Description).IsRequired().HasMaxLength(50)

        ' Table & Column Mappings
        Me.ToTable("MarriageFieldTypes")
        ' Both column names match their properties; stating them keeps the mapping fixed if a
        ' property is renamed.
        Me.Property(Function(t As MarriageFieldTypeEntity) t.MarriageFieldTypeID).HasColumnName("MarriageFieldTypeID")
        Me.Property(Function(t As MarriageFieldTypeEntity) t.Description).HasColumnName("Description")

    End Sub
End Class
End Namespace
