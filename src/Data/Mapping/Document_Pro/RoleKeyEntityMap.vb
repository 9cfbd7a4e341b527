' Maps RoleKeyEntity to the RoleKeys table with RoleKeyId as the key, and maps RoleId and KeyId to
' their columns.
Imports System.Data.Entity.ModelConfiguration
Imports BrateNoCommon.Entities.DocumentPro
Imports System.Data.Entity

Namespace Data.Mapping.Document_Pro
Public Class RoleKeyEntityMap
    Inherits EntityTypeConfiguration(Of RoleKeyEntity)

    <System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
    Public Sub New()
        ' Primary Key
        Me.HasKey(Function(t) t.RoleKeyId)

        ' Properties
        Me.Property(Function(t) t.KeyId) _
            .HasMaxLength(50)

        ' Table & Column Mappings
        Me.ToTable("RoleKeys")
        Me.Property(Function(t) t.RoleKeyId).HasColumnName("RoleKeyID")
        Me.Property(Function(t) t.RoleId).HasColumnName("RoleID")
        Me.Property(Function(t) t.KeyId).HasColumnName("KeyID")
    End Sub
End Class
End Namespace
