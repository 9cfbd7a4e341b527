Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.iDocCounty

Namespace Data.Mapping.iDocCounty
    ''' <summary>
    ''' Maps PartyEntity to Parties, a child of Documents by DocID.
    ''' </summary>
    Public Class PartyEntityMap
        Inherits EntityTypeConfiguration(Of PartyEntity)
        <ExcludeFromCodeCoverage()>
        Public Sub New()
            ' Primary Key
            Me.HasKey(Function(t) t.PartyId)

            ' Table & Column Mappings
            Me.ToTable("Parties")
            Me.Property(Function(t) t.PartyId).HasColumnName("PartyID")
            Me.Property(Function(t) t.DocumentId).HasColumnName("DocID")
        End Sub
    End Class
End Namespace
