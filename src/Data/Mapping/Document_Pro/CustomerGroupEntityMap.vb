' Configures how Entity Framework stores the customer–group link entity in the CustomerGroups
' table, keyed on the pair of group and customer IDs. The constructor holds every rule.
Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
 Public Class CustomerGroupEntityMap
  Inherits EntityTypeConfiguration(Of CustomerGroupEntity)

  ''' <summary>
  ''' Maps the CustomerGroup class to the database table.
  ''' </summary>
  <ExcludeFromCodeCoverage>
  Public Sub New()
   ' Primary Keys
   Me.HasKey(Function(t) New With {t.GroupID, t.CustomerID})

   ' Properties
   Me.Property(Function(t) t.GroupID) _
     .HasDatabaseGeneratedOption(ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.None)

   ' Both key parts use None, so the application must set GroupID and CustomerID before inserting.
   ' The database will not generate either value.
   Me.Property(Function(t) t.CustomerID) _
     .HasDatabaseGeneratedOption(ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.None)

   ' Table & Column Mappings
   Me.ToTable("CustomerGroups")
   Me.Property(Function(t) t.GroupID).HasColumnName("GroupID")
   Me.Property(Function(t) t.CustomerID).HasColumnName("CustomerID")


  End Sub
 End Class
End Namespace
