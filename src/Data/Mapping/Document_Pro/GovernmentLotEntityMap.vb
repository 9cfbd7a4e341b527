' Maps GovernmentLotEntity to the GovernmentLots table, with GovernmentLotID as key and Lot capped
' at 20 characters.
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
Public Class GovernmentLotEntityMap
    Inherits System.Data.Entity.ModelConfiguration.EntityTypeConfiguration(Of GovernmentLotEntity)

    <System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
    Public Sub New()

        'Primary Key
        Me.HasKey(Function(t As GovernmentLotEntity) t.GovernmentLotID)

        ' Properties
        Me.Property(Function(t As GovernmentLotEntity) t.Lot).HasMaxLength(20)

        ' Table & Column Mappings
        Me.ToTable("GovernmentLots")
        ' Here the column names differ from the property names, so these two lines are required:
        ' without them EF would look for columns named GovernmentLotID and TownshipRangeSectionID
        ' and queries would fail.
        Me.Property(Function(t As GovernmentLotEntity) t.GovernmentLotID).HasColumnName("ID")
        Me.Property(Function(t As GovernmentLotEntity) t.TownshipRangeSectionID).HasColumnName("TRSID")
        Me.Property(Function(t As GovernmentLotEntity) t.Lot).HasColumnName("Lot")
        Me.Property(Function(t As GovernmentLotEntity) t.LegalCompare).HasColumnName("LegalCompare")

    End Sub
End Class
End Namespace
