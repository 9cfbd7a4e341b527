' Maps the receipt detail entity to the EventLogReceiptDetails table, keyed on DetailID, with each
' property stored under a column of the same name.
Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro

 Public Class EventLogReceiptDetailsEntityMap 
  Inherits EntityTypeConfiguration(Of EventLogReceiptDetailsEntity)

	''' <summary>
	''' Maps the event log receipt details entity to the table.
	''' </summary>
	<ExcludeFromCodeCoverage>
	Public Sub New()
    ' Keys
    Me.HasKey(Function(t) t.DetailID)
    ' Properties
    Me.Property(Function(t) t.OldValue).HasMaxLength(50)
    ' Both value columns are limited to 50 characters, so EF validation rejects a longer old or
    ' new value on save instead of passing it to the database.
    Me.Property(Function(t) t.NewValue).HasMaxLength(50)
    ' Table & Column Mappings
    Me.ToTable("EventLogReceiptDetails")
    Me.Property(Function(t) t.DetailID).HasColumnName("DetailID")
    Me.Property(Function(t) t.EntryID).HasColumnName("EntryID")
    Me.Property(Function(t) t.FieldID).HasColumnName("FieldID")
    Me.Property(Function(t) t.ReceiptItemID).HasColumnName("ReceiptItemID")
    Me.Property(Function(t) t.OldValue).HasColumnName("OldValue")
    Me.Property(Function(t) t.NewValue).HasColumnName("NewValue")

  End Sub
 End Class
End Namespace
