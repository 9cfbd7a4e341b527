Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.iDocCounty

Namespace Data.Mapping.iDocCounty
    ''' <summary>
    ''' Maps ImageEntity to Images, the page images of a document by DocID.
    ''' </summary>
    Public Class ImageEntityMap
        Inherits EntityTypeConfiguration(Of ImageEntity)
        <ExcludeFromCodeCoverage()>
        Public Sub New()
            ' Primary Key
            Me.HasKey(Function(t) t.ImageId)

            ' Table & Column Mappings
            Me.ToTable("Images")
            Me.Property(Function(t) t.ImageId).HasColumnName("ImageID")
            ' DocID is the column name the document child tables also use, but here it maps to the
            ' property DocId, not DocumentId, so ImageEntity plays no part in DocumentEntity's
            ' collections.
            Me.Property(Function(t) t.DocId).HasColumnName("DocID")
            Me.Property(Function(t) t.RelativePath).HasColumnName("RelativePath")
            Me.Property(Function(t) t.Filename).HasColumnName("Filename")
            Me.Property(Function(t) t.PageNumber).HasColumnName("PageNumber")
            ' This is a plain Integer, so an image inserted without it, as the county images here
            ' are, stores 0.
            Me.Property(Function(t) t.DocumentProImageId).HasColumnName("DocumentProImageID")
        End Sub
    End Class
End Namespace
