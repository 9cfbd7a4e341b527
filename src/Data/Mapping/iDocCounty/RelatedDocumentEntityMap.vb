Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.iDocCounty

Namespace Data.Mapping.iDocCounty
    ''' <summary>
    ''' Maps RelatedDocumentEntity to RelatedDocs, a child of Documents by DocID.
    ''' </summary>
    Public Class RelatedDocumentEntityMap
        Inherits EntityTypeConfiguration(Of RelatedDocumentEntity)
        <ExcludeFromCodeCoverage()>
        Public Sub New()
            ' Primary Key
            Me.HasKey(Function(t) t.PrimaryId)

            ' Table & Column Mappings
            Me.ToTable("RelatedDocs")
            Me.Property(Function(t) t.PrimaryId).HasColumnName("PrimaryID")
            Me.Property(Function(t) t.DocumentId).HasColumnName("DocID")
        End Sub
    End Class
End Namespace
