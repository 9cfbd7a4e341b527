' Maps BookVaultEntity to the BookVault table. Name is required and capped at 100 characters. The
' other columns get names only.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro


Namespace Data.Mapping.Document_Pro
Public Class BookVaultEntityMap
    Inherits EntityTypeConfiguration(Of BookVaultEntity)

    <Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
    Public Sub New()

        Me.HasKey(Function(t) t.BookVaultId)

        Me.Property(Function(t) t.Name).IsRequired.HasMaxLength(100)

        Me.ToTable("BookVault")
        Me.Property(Function(t) t.BookVaultId).HasColumnName("BookVaultID")
        Me.Property(Function(t) t.Name).HasColumnName("Name")
        Me.Property(Function(t) t.Restricted).HasColumnName("Restricted")
        ' ParentId is mapped only as a scalar column; no parent-child navigation or foreign key is
        ' configured in this map.
        Me.Property(Function(t) t.ParentId).HasColumnName("ParentID")
        Me.Property(Function(t) t.Active).HasColumnName("Active")
        ' Active and Removed are separate columns, each mapped by name only.
        Me.Property(Function(t) t.Removed).HasColumnName("Removed")
    End Sub
End Class
End Namespace
