' Maps receipt line items to the ReceiptItems table, each tying a receipt ID to a document,
' instrument and department with a description, charge total and sort order.
Imports DocuProCommon.Entities.DocumentPro
Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis

Namespace Data.Mapping.Document_Pro
    Public Class ReceiptItemEntityMap
        Inherits EntityTypeConfiguration(Of ReceiptItemEntity)
        <ExcludeFromCodeCoverage()>
        Public Sub New()
            ' Primary Key
            Me.HasKey(Function(t) t.ReceiptItemId)

            ' Properties
            Me.Property(Function(t) t.Description).HasMaxLength(50)

            ' Table & Column Mappings
            Me.ToTable("ReceiptItems")
            ' Only Description has a length cap, at 50 characters, and no relationships are
            ' declared, so ReceiptId, DocumentId, InstrumentId and DepartmentId are plain scalar
            ' columns in this map.
            Me.Property(Function(t) t.ReceiptItemId).HasColumnName("ReceiptItemID")
            Me.Property(Function(t) t.ReceiptId).HasColumnName("ReceiptID")
            Me.Property(Function(t) t.DocumentId).HasColumnName("DocID")
            Me.Property(Function(t) t.InstrumentId).HasColumnName("InstrumentID")
            Me.Property(Function(t) t.Description).HasColumnName("Description")
            Me.Property(Function(t) t.ChargeTotal).HasColumnName("ChargeTotal")
            Me.Property(Function(t) t.SortOrder).HasColumnName("SortOrder")
            ' DepartmentId keeps the full DepartmentID column name here, unlike DeptID in the
            ' Options map.
            Me.Property(Function(t) t.DepartmentId).HasColumnName("DepartmentID")
        End Sub
    End Class
End Namespace
