' Maps the return method entity to the ReturnMethods table with explicit SQL types: an identity
' int key, a required varchar name and two required bit flags.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro

 Public Class ReturnMethodEntityMap
  Inherits EntityTypeConfiguration(Of ReturnMethodEntity)

  <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.EmptyBlock)>
  Public Sub New()
   Me.ToTable("ReturnMethods")
   Me.HasKey(Function(x) x.ReturnMethodID)
    ' The database assigns ReturnMethodID on insert. EF leaves it out of the INSERT and replaces
    ' any preset value with the generated one.
    Me.Property(Function(x) x.ReturnMethodID).
        HasColumnName("ReturnMethodID").
        IsRequired.
        HasColumnType("int").
        HasDatabaseGeneratedOption(ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.Identity)
    ' IsUnicode(False) matches the varchar column type, so EF sends the name as a non-Unicode
    ' parameter.
    Me.Property(Function(x) x.ReturnMethodName).
        HasColumnName("ReturnMethodName").
        IsRequired.
        IsUnicode(False).
        HasColumnType("varchar").
        HasMaxLength(50)
    Me.Property(Function(x) x.PrintBatchReturnLabel).
        HasColumnName("PrintBatchReturnLabel").
        IsRequired.
        HasColumnType("bit")
    Me.Property(Function(x) x.PrintReceiptReturnLabel).
        HasColumnName("PrintReceiptReturnLabel").
        IsRequired.
        HasColumnType("bit")
  End Sub
 End Class

End Namespace
