' Maps the jurisdiction entity onto the Jurisdictions table with an identity JurisdictionID key
' and two optional non-Unicode text columns for the name and the code.
Imports System.Data.Entity.ModelConfiguration
Imports System.Data.Entity
Imports DocuProCommon.Entities.DocumentPro
Imports System.ComponentModel.DataAnnotations.Schema
Imports DocuProCommon.Enums
Imports DocuProCommon.Core.Attributes

Namespace Data.Mapping.Document_Pro
    Public Class JurisdictionEntityMap
        Inherits EntityTypeConfiguration(Of JurisdictionEntity)

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.OtherTesting)>
        Public Sub New()
            ' Table Mapping
            ToTable("Jurisdictions")

            ' Primary Key
            HasKey(Function(x) x.JurisdictionId)

            ' Properties
            Me.Property(Function(x) x.JurisdictionId).HasColumnName("JurisdictionID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)

            ' EF validation on SaveChanges rejects names longer than 50 characters.
            Me.Property(Function(x) x.JurisdictionName).HasColumnName("JurisdictionName").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(50)

            ' JurisdictionCode holds at most 10 characters; the map does not make it unique, so
            ' two rows may carry the same code.
            Me.Property(Function(x) x.JurisdictionCode).HasColumnName("JurisdictionCode").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(10)
        End Sub
    End Class
End Namespace
