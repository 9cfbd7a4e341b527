' Maps FeeStructureEntity to the FeeStructures table and links it to its fee items. One structure
' has many FeeItemEntity rows through FeeItemEntity.FeeStructureId; WithOptional makes that key
' nullable, so a fee item can exist without a structure, and no navigation back to the structure
' is configured.
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
Public Class FeeStructureEntityMap
    Inherits System.Data.Entity.ModelConfiguration.EntityTypeConfiguration(Of FeeStructureEntity)

    <System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
    Public Sub New()
        'Primary Key
        Me.HasKey(Function(t As FeeStructureEntity) t.FeeStructureID)

        '' Properties
        Me.Property(Function(t As FeeStructureEntity) t.Name).
                         HasMaxLength(50)

        '' Table & Column Mappings
        Me.ToTable("FeeStructures")
        Me.Property(Function(t As FeeStructureEntity) t.FeeStructureID).HasColumnName("FeeStructureID")
        Me.Property(Function(t As FeeStructureEntity) t.Name).HasColumnName("Name")
        ' The flag columns keep their property names and carry no length or required rule.
        Me.Property(Function(t As FeeStructureEntity) t.Active).HasColumnName("Active")
        Me.Property(Function(t As FeeStructureEntity) t.RequirePagesInput).HasColumnName("RequirePagesInput")

        ' FeeStructureEntity
        Me.HasMany(Function(model As FeeStructureEntity) model.FeeItems).
             WithOptional().
             HasForeignKey(Function(reverse As FeeItemEntity) reverse.FeeStructureId)
    End Sub
End Class
End Namespace
