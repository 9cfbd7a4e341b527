' Maps license key rows to the LicenseKeys table, with a key of up to 120 characters and a module
' code of up to 2 characters.
Imports DocuProCommon.Entities.DocumentPro
Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis

Namespace Data.Mapping.Document_Pro
    Public Class LicenseKeyEntityMap
        Inherits EntityTypeConfiguration(Of LicenseKeyEntity)
        <ExcludeFromCodeCoverage()>
        Public Sub New()
            ' Primary Key
            Me.HasKey(Function(t) t.KeyId)

            ' Properties
            Me.Property(Function(t) t.Key).HasMaxLength(120)
            Me.Property(Function(t) t.ModuleKey).HasMaxLength(2)

            ' Table & Column Mappings
            Me.ToTable("LicenseKeys")
            Me.Property(Function(t) t.KeyId).HasColumnName("KeyID")
            Me.Property(Function(t) t.Key).HasColumnName("Key")
            ' ModuleKey is stored in the column named Module, while Key keeps the column name Key.
            Me.Property(Function(t) t.ModuleKey).HasColumnName("Module")
        End Sub
    End Class
End Namespace
