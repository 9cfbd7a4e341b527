' Maps the image entity onto the ePackageImages table, with an identity ID key and every column
' NOT NULL except packageAnnotationsLoaded. Each row carries an ePackageID and a DocumentSequence;
' the map sets no uniqueness on that pair.
Imports System.Data.Entity.ModelConfiguration
Imports System.Data.Entity
Imports DocuProCommon.Entities.DocumentPro
Imports System.ComponentModel.DataAnnotations.Schema
Imports DocuProCommon.Enums
Imports DocuProCommon.Core.Attributes

Namespace Data.Mapping.Document_Pro
    Public Class EPackageImageEntityMap
        Inherits EntityTypeConfiguration(Of EPackageImageEntity)

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.OtherTesting)>
        Public Sub New()
            ' Table Mapping
            ToTable("ePackageImages")

            ' Primary Key
            HasKey(Function(x) x.Id)

            ' Properties
            Me.Property(Function(x) x.Id).HasColumnName("ID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)

            Me.Property(Function(x) x.EPackageId).HasColumnName("ePackageID").IsRequired().HasColumnType("int")

            Me.Property(Function(x) x.DocumentSequence).HasColumnName("DocumentSequence").IsRequired().HasColumnType("int")

            Me.Property(Function(x) x.ImageType).HasColumnName("ImageType").IsRequired().HasColumnType("int")

            ' Image is a required varbinary column for the raw bytes, so a Nothing array fails on
            ' save; the map sets no maximum length.
            Me.Property(Function(x) x.Image).HasColumnName("Image").IsRequired().HasColumnType("varbinary")

            ' This column name starts in lowercase, unlike the others, and the bit allows NULL, so
            ' it has a third state besides true and false.
            Me.Property(Function(x) x.PackageAnnotationsLoaded).HasColumnName("packageAnnotationsLoaded").IsOptional().HasColumnType("bit")

            ' UserAddedPages is required, non-Unicode text of at most 25 characters.
            Me.Property(Function(x) x.UserAddedPages).HasColumnName("UserAddedPages").IsRequired().IsUnicode(False).HasColumnType("varchar").HasMaxLength(25)
        End Sub
    End Class
End Namespace
