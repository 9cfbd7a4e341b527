' Maps BookEntity to the Books table. It sets the key, three column names and a 30-character cap
' on bookName.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro


Namespace Data.Mapping.Document_Pro
Public Class BookEntityMap
    Inherits EntityTypeConfiguration(Of BookEntity)

    <Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
    Public Sub New()
        ' BookId here and bookId below name the same member, since Visual Basic ignores case.
        Me.HasKey(Function(t) t.BookId)

        Me.Property(Function(t) t.bookName).HasMaxLength(30)

        Me.ToTable("Books")
        Me.Property(Function(t) t.bookId).HasColumnName("BookID")
        Me.Property(Function(t) t.bookTypeId).HasColumnName("BookTypeID")
        Me.Property(Function(t) t.bookName).HasColumnName("BookName")
    End Sub
End Class
End Namespace
