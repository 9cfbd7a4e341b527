' Maps TitleLienEntity to the TitleLiens table keyed by LienId, which is stored in a column named
' just ID. It caps the lien number, the four text lines, the notes and the holder name. It maps
' DocumentId and TerminationDocumentId to the abbreviated DocID and TermDocID columns.
Imports System.Data.Entity.ModelConfiguration
Imports BrateNoCommon.Entities.DocumentPro
Imports System.Data.Entity

Namespace Data.Mapping.Document_Pro
Public Class TitleLienEntityMap
    Inherits EntityTypeConfiguration(Of TitleLienEntity)

    <System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
    Public Sub New()
        ' Primary Key
        Me.HasKey(Function(t) t.LienId)

        ' Properties
        Me.Property(Function(t) t.Number) _
            .HasMaxLength(40)

        ' Line1 through Line4 share a 46-character cap, so a four-line block holds at most 184
        ' characters.
        Me.Property(Function(t) t.Line1) _
            .HasMaxLength(46)

        Me.Property(Function(t) t.Line2) _
            .HasMaxLength(46)

        Me.Property(Function(t) t.Line3) _
            .HasMaxLength(46)

        Me.Property(Function(t) t.Line4) _
            .HasMaxLength(46)

        Me.Property(Function(t) t.Notes) _
            .HasMaxLength(80)

        ' LienHolder holds up to 70 characters, more than any single line.
        Me.Property(Function(t) t.LienHolder) _
            .HasMaxLength(70)

        ' Table & Column Mappings
        Me.ToTable("TitleLiens")
        ' The key column is ID rather than LienID, so queries written directly against the table
        ' must use that name.
        Me.Property(Function(t) t.LienId).HasColumnName("ID")
        Me.Property(Function(t) t.TitleId).HasColumnName("TitleID")
        Me.Property(Function(t) t.Number).HasColumnName("Number")
        Me.Property(Function(t) t.Line1).HasColumnName("Line1")
        Me.Property(Function(t) t.Line2).HasColumnName("Line2")
        Me.Property(Function(t) t.Line3).HasColumnName("Line3")
        Me.Property(Function(t) t.Line4).HasColumnName("Line4")
        Me.Property(Function(t) t.Released).HasColumnName("Released")
        Me.Property(Function(t) t.ReleaseDateTime).HasColumnName("ReleaseDateTime")
        Me.Property(Function(t) t.Notes).HasColumnName("Notes")
        Me.Property(Function(t) t.DocumentId).HasColumnName("DocID")
        Me.Property(Function(t) t.Amount).HasColumnName("Amount")
        Me.Property(Function(t) t.Pages).HasColumnName("Pages")
        Me.Property(Function(t) t.LienHolder).HasColumnName("LienHolder")
        Me.Property(Function(t) t.NumberOfTitles).HasColumnName("NumberOfTitles")
        ' TerminationDocumentId maps to TermDocID. Amount, Pages and NumberOfTitles have no length
        ' settings here.
        Me.Property(Function(t) t.TerminationDocumentId).HasColumnName("TermDocID")
    End Sub
End Class
End Namespace
