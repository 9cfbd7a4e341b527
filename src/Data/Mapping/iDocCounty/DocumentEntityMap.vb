Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.iDocCounty

Namespace Data.Mapping.iDocCounty
    ''' <summary>
    ''' Maps DocumentEntity to Documents. Its children find it by their DocumentId (DocID).
    ''' </summary>
    Public Class DocumentEntityMap
        Inherits EntityTypeConfiguration(Of DocumentEntity)
        <ExcludeFromCodeCoverage()>
        Public Sub New()
            ' Primary Key
            Me.HasKey(Function(t) t.DocumentId)

            ' Table & Column Mappings
            Me.ToTable("Documents")
            Me.Property(Function(t) t.DocumentId).HasColumnName("DocID")
            ' Several property names differ from their columns (DocumentNumber is DocNumber,
            ' DocumentProDocumentId is DocumentProDocID), so renaming either side means changing
            ' this map too.
            Me.Property(Function(t) t.DocumentNumber).HasColumnName("DocNumber")
            Me.Property(Function(t) t.Department).HasColumnName("Department")
            Me.Property(Function(t) t.DocumentProDocumentId).HasColumnName("DocumentProDocID")
            ' The property is nullable, so a row with no LastModDateTime reads as Nothing instead
            ' of failing.
            Me.Property(Function(t) t.LastModifiedDate).HasColumnName("LastModDateTime")
        End Sub
    End Class
End Namespace
