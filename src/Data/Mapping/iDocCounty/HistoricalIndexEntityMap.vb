Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.iDocCounty

Namespace Data.Mapping.iDocCounty
    ''' <summary>
    ''' Maps HistoricalIndexEntity to HistoricalIndexListings; ParentID holds the parent listing.
    ''' </summary>
    Public Class HistoricalIndexEntityMap
        Inherits EntityTypeConfiguration(Of HistoricalIndexEntity)
        <ExcludeFromCodeCoverage()>
        Public Sub New()
            ' Primary Key
            Me.HasKey(Function(t) t.HistoricalIndexId)

            ' Table & Column Mappings
            Me.ToTable("HistoricalIndexListings")
            ' The key column is HistoricalIndexListingId, the same name HistoricalIndexImages uses
            ' for its link to a listing, so the two tables join on it.
            Me.Property(Function(t) t.HistoricalIndexId).HasColumnName("HistoricalIndexListingId")
            ' Through the nullable property, top-level listings store null here.
            Me.Property(Function(t) t.ParentId).HasColumnName("ParentID")
            Me.Property(Function(t) t.Name).HasColumnName("Name")
        End Sub
    End Class
End Namespace
