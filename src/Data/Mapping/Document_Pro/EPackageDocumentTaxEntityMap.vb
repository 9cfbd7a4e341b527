' Maps the tax entity onto the ePackageDocumentTaxes table with Entity Framework's fluent API,
' setting the table name, the identity key, and each column's name, SQL type and nullability. The
' settings apply once this configuration is registered with the model builder that builds the
' context's model. Every column except ID accepts NULL, and the five amount columns use SQL Server
' money.
Imports System.Data.Entity.ModelConfiguration
Imports System.Data.Entity
Imports DocuProCommon.Entities.DocumentPro
Imports System.ComponentModel.DataAnnotations.Schema
Imports DocuProCommon.Enums
Imports DocuProCommon.Core.Attributes

Namespace Data.Mapping.Document_Pro
    Public Class EPackageDocumentTaxEntityMap
        Inherits EntityTypeConfiguration(Of EPackageDocumentTaxEntity)

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.OtherTesting)>
        Public Sub New()
            ' Table Mapping
            ToTable("ePackageDocumentTaxes")

            ' Primary Key
            HasKey(Function(x) x.Id)

            ' Properties
            Me.Property(Function(x) x.Id).HasColumnName("ID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)

            ' ePackageID, DocSequence and DocID are all optional, so a tax row can be saved
            ' without a package or document number; this map declares no relationship to other
            ' tables.
            Me.Property(Function(x) x.EPackageId).HasColumnName("ePackageID").IsOptional().HasColumnType("int")

            Me.Property(Function(x) x.DocSequence).HasColumnName("DocSequence").IsOptional().HasColumnType("int")

            Me.Property(Function(x) x.DocumentID).HasColumnName("DocID").IsOptional().HasColumnType("int")

            ' money stores 19 digits with 4 after the decimal point, which leaves at most 15
            ' digits before it; HasPrecision(19, 4) gives EF the same bounds.
            Me.Property(Function(x) x.Consideration).HasColumnName("Consideration").IsOptional().HasColumnType("money").HasPrecision(19, 4)

            Me.Property(Function(x) x.MortgageConsideration).HasColumnName("MortgageConsideration").IsOptional().HasColumnType("money").HasPrecision(19, 4)

            Me.Property(Function(x) x.DeedTax).HasColumnName("DeedTax").IsOptional().HasColumnType("money").HasPrecision(19, 4)

            Me.Property(Function(x) x.MortgageTax).HasColumnName("MortgageTax").IsOptional().HasColumnType("money").HasPrecision(19, 4)

            Me.Property(Function(x) x.PublicTrustTax).HasColumnName("PublicTrustTax").IsOptional().HasColumnType("money").HasPrecision(19, 4)
        End Sub
    End Class
End Namespace
