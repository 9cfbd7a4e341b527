' Maps a receipt item's return-to address onto the ReceiptItemReturnTos table. ReceiptItemID and
' Name are required. Every string property has a maximum length that EF validation enforces on
' SaveChanges. Each property keeps its own name as its column name.
Imports DocuProCommon.Enums
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Core.Attributes
Imports System.Data.Entity.ModelConfiguration

Namespace Data.Mapping.Document_Pro

    Public Class ReceiptItemReturnToEntityMap
        Inherits EntityTypeConfiguration(Of ReceiptItemReturnToEntity)

        <System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
        Public Sub New()

            MyBase.New()

            ' Primary Key
            Me.HasKey(Function(t) t.ReceiptItemReturnToID)

            ' Properties
            Me.Property(Function(t) t.ReceiptItemID).IsRequired()
            ' Name is the only required string here. A null Name fails validation, while the
            ' address fields below may be left null.
            Me.Property(Function(t) t.Name).IsRequired().HasMaxLength(50)
            Me.Property(Function(t) t.Address1).HasMaxLength(50)
            Me.Property(Function(t) t.Address2).HasMaxLength(50)
            Me.Property(Function(t) t.City).HasMaxLength(50)
            ' State accepts at most 2 characters, so a full state name such as "Texas" fails
            ' validation and only an abbreviation fits.
            Me.Property(Function(t) t.State).HasMaxLength(2)
            ' The 10-character limit fits both "12345" and the ZIP+4 form "12345-6789", which has
            ' exactly 10 characters. Anything longer is rejected.
            Me.Property(Function(t) t.Zip).HasMaxLength(10)
            Me.Property(Function(t) t.Source).HasMaxLength(50)
            Me.Property(Function(t) t.ReturnMethod).HasMaxLength(50)

            ' Table & Column Mappings
            Me.ToTable("ReceiptItemReturnTos")
            Me.Property(Function(t) t.ReceiptItemReturnToID).HasColumnName("ReceiptItemReturnToID")
            Me.Property(Function(t) t.ReceiptItemID).HasColumnName("ReceiptItemID")
            Me.Property(Function(t) t.Name).HasColumnName("Name")
            Me.Property(Function(t) t.Address1).HasColumnName("Address1")
            Me.Property(Function(t) t.Address2).HasColumnName("Address2")
            Me.Property(Function(t) t.City).HasColumnName("City")
            Me.Property(Function(t) t.State).HasColumnName("State")
            Me.Property(Function(t) t.Zip).HasColumnName("Zip")
            Me.Property(Function(t) t.Source).HasColumnName("Source")
            Me.Property(Function(t) t.ReturnMethod).HasColumnName("ReturnMethod")

        End Sub

    End Class


End Namespace
