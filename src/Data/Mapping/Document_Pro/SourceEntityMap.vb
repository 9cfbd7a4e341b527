' Maps the source entity to the Sources table. It has an identity int key, a required name of up
' to 50 non-Unicode characters and an optional DefaultReturnTypeID.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro

 Public Class SourceEntityMap
  Inherits EntityTypeConfiguration(Of SourceEntity)

  <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.EmptyBlock)>
  Public Sub New()
   Me.ToTable("Sources")
   Me.HasKey(Function(x) x.SourceID)
    Me.Property(Function(x) x.SourceID).
        HasColumnName("SourceID").
        IsRequired.
        HasColumnType("int").
        HasDatabaseGeneratedOption(ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.Identity)
    Me.Property(Function(x) x.SourceName).
        HasColumnName("SourceName").
        IsRequired.
        IsUnicode(False).
        HasColumnType("varchar").
        HasMaxLength(50)
    ' The column accepts NULL, so a source can be saved without a default return type ID.
    Me.Property(Function(x) x.DefaultReturnTypeID).
        HasColumnName("DefaultReturnTypeID").
        IsOptional.
        HasColumnType("int")
  End Sub
 End Class

End Namespace
