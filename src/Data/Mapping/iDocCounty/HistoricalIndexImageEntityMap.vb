Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.iDocCounty

Namespace Data.Mapping.iDocCounty
    ''' <summary>
    ''' Maps HistoricalIndexImageEntity to HistoricalIndexImages, the page images of a listing.
    ''' </summary>
    Public Class HistoricalIndexImageEntityMap
        Inherits EntityTypeConfiguration(Of HistoricalIndexImageEntity)
        ''' <summary>
        ''' ExcludeFromCodeCoverage here is the System.Diagnostics.CodeAnalysis attribute, which
        ''' takes no reason.
        ''' </summary>
        <ExcludeFromCodeCoverage()>
        Public Sub New()
            ' Primary Key
            Me.HasKey(Function(t) t.HistoricalIndexImageId)

            ' Table & Column Mappings
            Me.ToTable("HistoricalIndexImages")
            Me.Property(Function(t) t.HistoricalIndexImageId).HasColumnName("HistoricalIndexImageId")
            ' The property HistoricalIndexId reads the column HistoricalIndexListingId, which
            ' holds the key of a HistoricalIndexListings row.
            Me.Property(Function(t) t.HistoricalIndexId).HasColumnName("HistoricalIndexListingId")
            Me.Property(Function(t) t.RelativePath).HasColumnName("RelativePath")
            ' The column is spelled FileName here and Filename in ImageEntityMap; each map keeps
            ' its own table's spelling.
            Me.Property(Function(t) t.Filename).HasColumnName("FileName")
            Me.Property(Function(t) t.PageNumber).HasColumnName("PageNumber")
            ' This is a plain Integer, so a page saved without it stores 0.
            Me.Property(Function(t) t.DocumentProImageId).HasColumnName("DocumentProImageID")
        End Sub
    End Class
End Namespace
