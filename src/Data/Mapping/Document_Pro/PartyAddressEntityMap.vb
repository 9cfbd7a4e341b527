' Maps party addresses to the PartyAddresses table, keyed by a PartyID column like the Parties
' table. The key is marked as not database-generated, so callers must assign PartyId before adding
' a row, and EF will not read a generated value back after insert.
Imports DocuProCommon.Entities.DocumentPro
Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Data.Mapping.Document_Pro
    Public Class PartyAddressEntityMap
        Inherits EntityTypeConfiguration(Of PartyAddressEntity)
        <ExcludeFromCodeCoverage()>
        Public Sub New()
            ' Primary Key
            Me.HasKey(Function(t) t.PartyId)

            'Overriding defined HasKey definition from PartyEntityMap class
            Me.Property(Function(t) t.PartyId).HasDatabaseGeneratedOption(DatabaseGeneratedOption.None)

            ' Properties
            Me.Property(Function(t) t.AddressLine1).HasMaxLength(50)
            Me.Property(Function(t) t.AddressLine2).HasMaxLength(50)
            Me.Property(Function(t) t.City).HasMaxLength(50)
            ' State holds at most 2 characters and ZipCode at most 10, so a ZIP+4 value such as
            ' "12345-6789" fits exactly.
            Me.Property(Function(t) t.State).HasMaxLength(2)
            Me.Property(Function(t) t.ZipCode).HasMaxLength(10)

            ' Table & Column Mappings
            Me.ToTable("PartyAddresses")
            Me.Property(Function(t) t.PartyId).HasColumnName("PartyID")
            ' AddressLine1 and AddressLine2 are stored in the shorter columns Address1 and
            ' Address2, and ZipCode in Zip.
            Me.Property(Function(t) t.AddressLine1).HasColumnName("Address1")
            Me.Property(Function(t) t.AddressLine2).HasColumnName("Address2")
            Me.Property(Function(t) t.City).HasColumnName("City")
            Me.Property(Function(t) t.State).HasColumnName("State")
            Me.Property(Function(t) t.ZipCode).HasColumnName("Zip")
        End Sub
    End Class
End Namespace
