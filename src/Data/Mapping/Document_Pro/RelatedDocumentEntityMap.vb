' Maps RelatedDocumentEntity to the RelatedDocs table, keyed by PrimaryId, with length caps on the
' document reference strings and shortened column names such as DocID and RelatedDocID. Comments
' is the only property here marked both required and non-Unicode.
Imports System.Data.Entity.ModelConfiguration
Imports BrateNoCommon.Entities.DocumentPro
Imports System.Data.Entity

Namespace Data.Mapping.Document_Pro
Public Class RelatedDocumentEntityMap
    Inherits EntityTypeConfiguration(Of RelatedDocumentEntity)

    <System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
    Public Sub New()
        ' Primary Key
        Me.HasKey(Function(t) t.PrimaryId)

        ' Properties
        Me.Property(Function(t) t.RelatedDocumentNumber) _
            .HasMaxLength(20)

        Me.Property(Function(t) t.RelatedBook) _
            .HasMaxLength(30)

        Me.Property(Function(t) t.RelatedPage) _
            .HasMaxLength(10)

        Me.Property(Function(t) t.RelatedVolCert) _
            .HasMaxLength(10)

        ' Comments is stored as non-Unicode text of up to 100 characters, so characters outside
        ' the database code page may not survive. It cannot be Nothing, because Entity Framework
        ' validation rejects a save with it unset.
        Me.Property(Function(t) t.Comments) _
            .HasMaxLength(100) _
            .IsUnicode(False) _
            .IsRequired()

        ' Table & Column Mappings
        Me.ToTable("RelatedDocs")
        Me.Property(Function(t) t.PrimaryId).HasColumnName("PrimaryID")
        ' The document and related document ids go to the abbreviated columns RelatedDocID and
        ' DocID, which differ from the property names.
        Me.Property(Function(t) t.RelatedDocumentId).HasColumnName("RelatedDocID")
        Me.Property(Function(t) t.DocumentId).HasColumnName("DocID")
        Me.Property(Function(t) t.RelationId).HasColumnName("RelationID")
        Me.Property(Function(t) t.RelatedDocumentNumber).HasColumnName("RelatedDocNumber")
        Me.Property(Function(t) t.RelatedBook).HasColumnName("RelatedBook")
        Me.Property(Function(t) t.RelatedPage).HasColumnName("RelatedPage")
        Me.Property(Function(t) t.PartialRelease).HasColumnName("PartialRelease")
        Me.Property(Function(t) t.FullRelease).HasColumnName("FullRelease")
        Me.Property(Function(t) t.Released).HasColumnName("Released")
        Me.Property(Function(t) t.SortOrder).HasColumnName("SortOrder")
        Me.Property(Function(t) t.RelatedVolCert).HasColumnName("RelatedVolCert")
        Me.Property(Function(t) t.Comments).HasColumnName("Comments")
    End Sub
End Class
End Namespace
