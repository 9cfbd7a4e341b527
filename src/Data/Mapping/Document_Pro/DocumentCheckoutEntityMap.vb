' Maps the document checkout entity to the DocumentCheckout table. String limits are set first and
' column names second, and both kinds of call on the same property add to one configuration.
Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
 Public Class DocumentCheckoutEntityMap 
  Inherits EntityTypeConfiguration(Of DocumentCheckoutEntity)

	''' <summary>
	''' Maps the Document Checkout entity to the DocumentCheckout table.
	''' </summary>
	<ExcludeFromCodeCoverage>
	Public Sub New()
    ' Keys
    Me.HasKey(Function(t) t.CheckoutID)

    ' Properties
    Me.Property(Function(t) t.ApplicationId).HasMaxLength(36)
    ' EF validation checks these limits on save, so an ApplicationId over 36 characters or a
    ' Workstation over 200 fails before reaching the database.
    Me.Property(Function(t) t.Workstation).HasMaxLength(200)

    ' Table & Column Mappings
    Me.ToTable("DocumentCheckout")
    Me.Property(Function(t) t.CheckoutID).HasColumnName("CheckoutID")
    ' DocumentID and ExpiresOn are stored under the shorter column names DocID and Expires.
    Me.Property(Function(t) t.DocumentID).HasColumnName("DocID")
    Me.Property(Function(t) t.UserID).HasColumnName("UserID")
    Me.Property(Function(t) t.ExpiresOn).HasColumnName("Expires")
    Me.Property(Function(t) t.CheckedIn).HasColumnName("CheckedIn")
    Me.Property(Function(t) t.ApplicationId).HasColumnName("ApplicationID")
    Me.Property(Function(t) t.Workstation).HasColumnName("Workstation")
  End Sub
 End Class
End Namespace
