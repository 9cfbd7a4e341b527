' Maps BookVaultImageEntity to the BookVaultImages table. It requires a relative path and a file
' name, each with its own cap. The page, document and vault references are plain columns, and no
' relationships are declared.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro


Namespace Data.Mapping.Document_Pro
Public Class BookVaultImageEntityMap
    Inherits EntityTypeConfiguration(Of BookVaultImageEntity)

    <Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
    Public Sub New()

        Me.HasKey(Function(t) t.BookVaultImagesId)

        ' RelativePath (up to 255) and FileName (up to 200) are stored in separate required
        ' columns.
        Me.Property(Function(t) t.RelativePath).IsRequired.HasMaxLength(255)
        Me.Property(Function(t) t.FileName).IsRequired.HasMaxLength(200)

        Me.ToTable("BookVaultImages")
        Me.Property(Function(t) t.BookVaultImagesId).HasColumnName("BookVaultImagesID")
        Me.Property(Function(t) t.RelativePath).HasColumnName("RelativePath")
        Me.Property(Function(t) t.FileName).HasColumnName("FileName")
        Me.Property(Function(t) t.PageNumber).HasColumnName("PageNumber")
        ' CreatedDocumentId is stored in the CreatedDocID column.
        Me.Property(Function(t) t.CreatedDocumentId).HasColumnName("CreatedDocID")
        ' BookVaultId is a plain column with the same name as the BookVault key column, but no
        ' foreign key is configured for it here.
        Me.Property(Function(t) t.BookVaultId).HasColumnName("BookVaultID")
    End Sub
End Class
End Namespace
