' Maps customer accounts to the Customers table and ties each customer to an optional default
' return method and default source. Text properties are capped, SelectionName is forced into a
' required non-Unicode varchar column, and every property is bound to a named column, several of
' which differ from their property names. Everything is set in the constructor, so it applies once
' the map is added to the model builder.
Imports System.Data.Entity.ModelConfiguration
Imports DiagCodeAnalysis = System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
  Public Class CustomerEntityMap
    Inherits EntityTypeConfiguration(Of CustomerEntity)
    <DiagCodeAnalysis.ExcludeFromCodeCoverage()>
    Public Sub New()
      MyBase.New
      ' Primary Key
      Me.HasKey(Function(t) t.CustomerId)

      ' Properties
      Me.Property(Function(t) t.Name).HasMaxLength(50)
      Me.Property(Function(t) t.AddressLine1).HasMaxLength(50)
      Me.Property(Function(t) t.AddressLine2).HasMaxLength(50)
      Me.Property(Function(t) t.City).HasMaxLength(50)
      ' State holds at most two characters and Password at most 32; these caps are checked on save
      ' and used for column sizes when a schema is generated.
      Me.Property(Function(t) t.State).HasMaxLength(2)
      Me.Property(Function(t) t.Zip).HasMaxLength(10)
      Me.Property(Function(t) t.Phone).HasMaxLength(50)
      Me.Property(Function(t) t.Fax).HasMaxLength(50)
      Me.Property(Function(t) t.EMail).HasMaxLength(100)
      Me.Property(Function(t) t.ExternalId).HasMaxLength(20)
      Me.Property(Function(t) t.Contact).HasMaxLength(50)
      Me.Property(Function(t) t.Password).HasMaxLength(32)
      Me.Property(Function(t) t.SelectionName).HasMaxLength(100)

      ' Table & Column Mappings
      Me.ToTable("Customers")
      Me.Property(Function(t) t.CustomerId).HasColumnName("CustomerID")
      Me.Property(Function(t) t.Name).HasColumnName("Name")
      ' AddressLine1, AddressLine2 and IsActive are stored in Address1, Address2 and Active, so
      ' these strings, not the property names, decide the columns used.
      Me.Property(Function(t) t.AddressLine1).HasColumnName("Address1")
      Me.Property(Function(t) t.AddressLine2).HasColumnName("Address2")
      Me.Property(Function(t) t.City).HasColumnName("City")
      Me.Property(Function(t) t.State).HasColumnName("State")
      Me.Property(Function(t) t.Zip).HasColumnName("Zip")
      Me.Property(Function(t) t.Phone).HasColumnName("Phone")
      Me.Property(Function(t) t.Fax).HasColumnName("Fax")
      Me.Property(Function(t) t.EMail).HasColumnName("EMail")
      Me.Property(Function(t) t.Credit).HasColumnName("Credit")
      Me.Property(Function(t) t.Debit).HasColumnName("Debit")
      Me.Property(Function(t) t.Limit).HasColumnName("Limit")
      Me.Property(Function(t) t.IsActive).HasColumnName("Active")
      Me.Property(Function(t) t.AccountType).HasColumnName("AccountType")
      Me.Property(Function(t) t.PrintReturnLabels).HasColumnName("PrintReturnLabels")
      Me.Property(Function(t) t.ExternalId).HasColumnName("ExternalID")
      Me.Property(Function(t) t.Contact).HasColumnName("Contact")
      Me.Property(Function(t) t.Notes).HasColumnName("Notes")

      Me.Property(Function(t) t.EmailReceipts).HasColumnName("EmailReceipts")

      Me.Property(Function(t) t.SourceTypeID).HasColumnName("SourceTypeID")

      Me.Property(Function(t) t.ReturnMethodID).HasColumnName("ReturnMethodID")

      Me.Property(Function(t) t.Password).HasColumnName("Password")

      ' Together with the cap set above, SelectionName becomes varchar(100) NOT NULL, and
      ' IsRequired also makes Entity Framework reject a Nothing value on save.
      Me.Property(Function(t) t.SelectionName).HasColumnName("SelectionName").IsUnicode(False).HasColumnType("varchar").IsRequired()

      ' WithMany with no argument leaves return methods without a customer collection; the
      ' nullable ReturnMethodID is the foreign key, and Nothing there means no default return
      ' method.
      Me.HasOptional(Of ReturnMethodEntity)(Function(model) model.DefaultReturnMethod) _
        .WithMany() _
        .HasForeignKey(Of Integer?)(Function(parent) parent.ReturnMethodID)

      ' The default source follows the same pattern, keyed by the nullable SourceTypeID.
      Me.HasOptional(Of SourceEntity)(Function(model) model.DefaultSource) _
        .WithMany() _
        .HasForeignKey(Of Integer?)(Function(parent) parent.SourceTypeID)
    End Sub
  End Class
End Namespace
