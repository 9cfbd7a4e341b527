' Maps the status entity onto the ePackageStatus table: a database-generated StatusID key and one
' optional Status text column. Because StatusID is an identity, EF leaves it out of inserts and
' reads the generated value back after SaveChanges.
Imports System.Data.Entity.ModelConfiguration
Imports System.Data.Entity
Imports DocuProCommon.Entities.DocumentPro
Imports System.ComponentModel.DataAnnotations.Schema
Imports DocuProCommon.Enums
Imports DocuProCommon.Core.Attributes

Namespace Data.Mapping.Document_Pro
    Public Class EPackageStatusEntityMap
        Inherits EntityTypeConfiguration(Of EPackageStatusEntity)

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.OtherTesting)>
        Public Sub New()
            ' Table Mapping
            ToTable("ePackageStatus")

            ' Primary Key
            HasKey(Function(x) x.StatusId)

            ' Properties
            Me.Property(Function(x) x.StatusId).HasColumnName("StatusID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)

            ' Status may be NULL and holds up to 150 non-Unicode characters.
            Me.Property(Function(x) x.Status).HasColumnName("Status").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(150)
        End Sub
    End Class
End Namespace
