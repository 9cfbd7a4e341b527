' Maps collateral entities to the Collateral table, keyed by CollateralId, with capped text fields
' and each row carrying its document's ID in the DocID column.
Imports System.Data.Entity.ModelConfiguration
Imports DiagCodeAnalysis = System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
  Public Class CollateralEntityMap
    Inherits EntityTypeConfiguration(Of CollateralEntity)
    <DiagCodeAnalysis.ExcludeFromCodeCoverage()>
    Public Sub New()
      MyBase.New
      ' Primary Key
      Me.HasKey(Function(t) t.CollateralId)

      ' Properties
      Me.Property(Function(t) t.Year).HasMaxLength(4)
      Me.Property(Function(t) t.Make).HasMaxLength(20)
      Me.Property(Function(t) t.VIN).HasMaxLength(25)
      Me.Property(Function(t) t.Notes).HasMaxLength(512)

      ' Table & Column Mappings
      Me.ToTable("Collateral")
      Me.Property(Function(t) t.CollateralId).HasColumnName("CollateralID")
      ' DocumentId is stored as DocID; this map declares no relationship to a document entity, so
      ' here it is only a plain column.
      Me.Property(Function(t) t.DocumentId).HasColumnName("DocID")
      Me.Property(Function(t) t.Year).HasColumnName("Year")
      Me.Property(Function(t) t.Make).HasColumnName("Make")
      Me.Property(Function(t) t.VIN).HasColumnName("VIN")
      Me.Property(Function(t) t.Notes).HasColumnName("Notes")
    End Sub
  End Class
End Namespace
