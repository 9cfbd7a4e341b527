' Maps the EVendor entity to the eVendors table. Text limits are declared first, then each listed
' property is named, and only IsG2GVendor gets an explicit SQL type and required flag.
Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
 Public Class EVendorEntityMap 
  Inherits EntityTypeConfiguration(Of EVendorEntity)

	''' <summary>
	''' Maps the EVendor entity to the eVendors table.
	''' </summary>
	<ExcludeFromCodeCoverage>
	Public Sub New()
    ' Keys
    Me.HasKey(Function(t) t.EVendorID)

    ' Properties
    Me.Property(Function(t) t.VendorName).HasMaxLength(50)
    Me.Property(Function(t) t.VendorCode).HasMaxLength(10)
    Me.Property(Function(t) t.PaymentType).HasMaxLength(12)
    Me.Property(Function(t) t.Username).HasMaxLength(100)
    ' Username and Password share a 100-character limit, so a longer value fails EF validation
    ' when saving.
    Me.Property(Function(t) t.Password).HasMaxLength(100)

    ' Table & Column Mappings
    Me.ToTable("eVendors")
    Me.Property(Function(t) t.EVendorID).HasColumnName("eVendorID")
    Me.Property(Function(t) t.VendorName).HasColumnName("VendorName")
    Me.Property(Function(t) t.VendorCode).HasColumnName("VendorCode")
    Me.Property(Function(t) t.CustomerID).HasColumnName("CustomerID")
    Me.Property(Function(t) t.PaymentType).HasColumnName("PaymentType")
    Me.Property(Function(t) t.Username).HasColumnName("Username")
    Me.Property(Function(t) t.Password).HasColumnName("Password")
    ' IsG2GVendor is required and typed bit, so it cannot be null and is stored as 0 or 1.
    Me.Property(Function(t) t.IsG2GVendor).HasColumnName("IsG2GVendor").IsRequired().HasColumnType("bit")

  End Sub
 End Class
End Namespace
