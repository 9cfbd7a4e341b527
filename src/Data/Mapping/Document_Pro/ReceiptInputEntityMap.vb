' Maps the receipt input entity onto the ReceiptInputs table. Only Value has a length limit of 70.
' The other properties are mapped by column name alone.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Core.Attributes
Imports System.Data.Entity.Infrastructure.Annotations
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro

    Public Class ReceiptInputEntityMap
        Inherits EntityTypeConfiguration(Of ReceiptInputEntity)

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.DatabaseObject)>
        Public Sub New()

            MyBase.New()

            ' Primary Key
            Me.HasKey(Function(t) t.ReceiptInputID)

            ' Properties
            Me.Property(Function(t) t.Value).HasMaxLength(70)

            ' Table & Column Mappings
            Me.ToTable("ReceiptInputs")
            Me.Property(Function(t) t.ReceiptInputID).HasColumnName("ReceiptInputID")
            ' ReceiptItemID and FeeInputID are mapped here only as plain columns. No navigation or
            ' foreign-key relationship is configured in this class.
            Me.Property(Function(t) t.ReceiptItemID).HasColumnName("ReceiptItemID")
            Me.Property(Function(t) t.FeeInputID).HasColumnName("FeeInputID")
            Me.Property(Function(t) t.Value).HasColumnName("Value")

        End Sub

    End Class

End Namespace
