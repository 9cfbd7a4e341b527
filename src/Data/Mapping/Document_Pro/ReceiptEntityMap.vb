' Configures how Entity Framework maps ReceiptEntity onto the Receipts table, with ReceiptId as
' the key, length caps on the customer and return address strings, and each listed property tied
' to a named column. The constructor only records settings, which are read when the model is
' built, so the order of the HasMaxLength and HasColumnName calls makes no difference. Calling
' Property twice for the same member returns one configuration, so a cap and a column name set in
' separate statements both apply.
Imports System.Data.Entity.ModelConfiguration
Imports BrateNoCommon.Entities.DocumentPro
Imports System.Data.Entity

Namespace Data.Mapping.Document_Pro
Public Class ReceiptEntityMap
    Inherits EntityTypeConfiguration(Of ReceiptEntity)

    ''' <summary>
    ''' Excluded from coverage because the constructor holds only declarations and has no branches
    ''' to test.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
    Public Sub New()
        ' Primary Key
        Me.HasKey(Function(t) t.ReceiptId)

        ' Properties
        Me.Property(Function(t) t.ReceiptNumber).HasMaxLength(20)
        Me.Property(Function(t) t.Type).HasMaxLength(20)
        Me.Property(Function(t) t.CustomerName).HasMaxLength(50)
        Me.Property(Function(t) t.CustomerAddressLine1).HasMaxLength(50)
        Me.Property(Function(t) t.CustomerAddressLine2).HasMaxLength(50)
        Me.Property(Function(t) t.CustomerCity).HasMaxLength(50)
        ' State columns hold two characters for both customer and return addresses, and zip
        ' columns hold ten, enough for a five-digit code, a hyphen and four more digits.
        Me.Property(Function(t) t.CustomerState).HasMaxLength(2)
        Me.Property(Function(t) t.CustomerZip).HasMaxLength(10)
        Me.Property(Function(t) t.ReturnName).HasMaxLength(50)
        Me.Property(Function(t) t.ReturnAddressLine1).HasMaxLength(50)
        Me.Property(Function(t) t.ReturnAddressLine2).HasMaxLength(50)
        Me.Property(Function(t) t.ReturnCity).HasMaxLength(50)
        Me.Property(Function(t) t.ReturnState).HasMaxLength(2)
        Me.Property(Function(t) t.ReturnZip).HasMaxLength(10)
        ' Email gets 100 characters, twice the cap on the name and address fields.
        Me.Property(Function(t) t.CustomerEmail).HasMaxLength(100)

        ' Table & Column Mappings
        Me.ToTable("Receipts")
        Me.Property(Function(t) t.ReceiptId).HasColumnName("ReceiptID")
        Me.Property(Function(t) t.CashDrawerId).HasColumnName("CashDrawerID")
        Me.Property(Function(t) t.UserId).HasColumnName("UserID")
        Me.Property(Function(t) t.ReceiptNumber).HasColumnName("ReceiptNumber")
        Me.Property(Function(t) t.Type).HasColumnName("Type")
        Me.Property(Function(t) t.ReceiptDateTime).HasColumnName("ReceiptDateTime")
        Me.Property(Function(t) t.CustomerId).HasColumnName("CustomerID")
        Me.Property(Function(t) t.CustomerName).HasColumnName("CustomerName")
        ' Address lines map to shortened column names, CustomerAdd1 and CustomerAdd2, so renaming
        ' either column in the database needs a matching change here.
        Me.Property(Function(t) t.CustomerAddressLine1).HasColumnName("CustomerAdd1")
        Me.Property(Function(t) t.CustomerAddressLine2).HasColumnName("CustomerAdd2")
        Me.Property(Function(t) t.CustomerCity).HasColumnName("CustomerCity")
        Me.Property(Function(t) t.CustomerState).HasColumnName("CustomerState")
        Me.Property(Function(t) t.CustomerZip).HasColumnName("CustomerZip")
        ' Memo has no length cap here, so its size comes from conventions or the database.
        Me.Property(Function(t) t.Memo).HasColumnName("Memo")
        Me.Property(Function(t) t.ReturnName).HasColumnName("ReturnName")
        Me.Property(Function(t) t.ReturnAddressLine1).HasColumnName("ReturnAdd1")
        Me.Property(Function(t) t.ReturnAddressLine2).HasColumnName("ReturnAdd2")
        Me.Property(Function(t) t.ReturnCity).HasColumnName("ReturnCity")
        Me.Property(Function(t) t.ReturnState).HasColumnName("ReturnState")
        Me.Property(Function(t) t.ReturnZip).HasColumnName("ReturnZip")
        Me.Property(Function(t) t.Void).HasColumnName("Void")
        Me.Property(Function(t) t.Printed).HasColumnName("Printed")
        Me.Property(Function(t) t.Changed).HasColumnName("Changed")
        Me.Property(Function(t) t.CreateDateTime).HasColumnName("CreateDateTime")
        ' IsERecorded differs from its column eRecorded by more than letter case, so the column
        ' name must be given explicitly or the mapping would look for a column named after the
        ' property.
        Me.Property(Function(t) t.IsERecorded).HasColumnName("eRecorded")
        Me.Property(Function(t) t.EVendorId).HasColumnName("eVendorID")
        Me.Property(Function(t) t.EPackageId).HasColumnName("ePackageID")
        Me.Property(Function(t) t.CustomerEmail).HasColumnName("CustomerEmail")
        Me.Property(Function(t) t.LastModDateTime).HasColumnName("LastModDateTime")
    End Sub
End Class
End Namespace
