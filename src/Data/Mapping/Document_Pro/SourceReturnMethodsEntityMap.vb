' Maps the pairing of sources and return methods to the SourceReturnMethods table, keyed on the
' pair of IDs.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro

 Public Class SourceReturnMethodsEntityMap
  Inherits EntityTypeConfiguration(Of SourceReturnMethodsEntity)

  <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.EmptyBlock)>
  Public Sub New()
    ' The composite key is ordered SourceID then ReturnMethodID, so calls to Find must pass the
    ' values in that order.
    Me.HasKey(Function(t) New With {t.SourceID, t.ReturnMethodID})
    Me.ToTable("SourceReturnMethods")
    Me.Property(Function(x) x.SourceID).
        HasColumnName("SourceID").
        IsRequired.
        HasColumnType("int")
    Me.Property(Function(x) x.ReturnMethodID).
        HasColumnName("ReturnMethodID").
        IsRequired.
        HasColumnType("int")
  End Sub
 End Class

End Namespace
