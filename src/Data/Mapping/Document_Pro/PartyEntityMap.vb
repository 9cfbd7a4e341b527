' Maps parties to the Parties table, each with a document ID, name, type and sort order; PartyID
' is the key, and unlike in the address map no key generation option is overridden.
Imports DocuProCommon.Entities.DocumentPro
Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis

Namespace Data.Mapping.Document_Pro
    Public Class PartyEntityMap
        Inherits EntityTypeConfiguration(Of PartyEntity)
        <ExcludeFromCodeCoverage()>
        Public Sub New()
            ' Primary Key
            Me.HasKey(Function(t) t.PartyId)

            ' Properties
            Me.Property(Function(t) t.PartyName).HasMaxLength(70)

            ' Table & Column Mappings
            Me.ToTable("Parties")
            ' DocumentId is stored in DocID, the same column name used by the legal and receipt
            ' item maps.
            Me.Property(Function(t) t.PartyId).HasColumnName("PartyID")
            Me.Property(Function(t) t.DocumentId).HasColumnName("DocID")
            Me.Property(Function(t) t.PartyName).HasColumnName("PartyName")
            Me.Property(Function(t) t.PartyType).HasColumnName("PartyType")
            Me.Property(Function(t) t.SortOrder).HasColumnName("SortOrder")
        End Sub
    End Class
End Namespace
