' Maps the ZIP code entity onto the ZipCodes table through Entity Framework's fluent
' configuration, with the constructor setting the identity key and each column's varchar type,
' maximum length and nullability.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
    Public Class ZipCodeEntityMap
        Inherits EntityTypeConfiguration(Of ZipCodeEntity)
        Public Sub New()
            ' Table & Column Mappings
            ToTable("ZipCodes")
            ' ZipCodeID is database-generated, so new rows get their key on insert.
            HasKey(Function(x) x.ZipCodeId)
            'Primary Key
            [Property](Function(x) x.ZipCodeId).HasColumnName("ZipCodeID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.Identity)
            'Properties
            [Property](Function(x) x.Zip).HasColumnName("Zip").HasColumnType("varchar").HasMaxLength(5).IsOptional().IsUnicode(False)
            [Property](Function(x) x.City).HasColumnName("City").HasColumnType("varchar").HasMaxLength(30).IsOptional().IsUnicode(False)
            ' Every column besides the key is optional and non-Unicode; State holds at most two
            ' characters, so a longer value fails validation on save.
            [Property](Function(x) x.State).HasColumnName("State").HasColumnType("varchar").HasMaxLength(2).IsOptional().IsUnicode(False)
            [Property](Function(x) x.County).HasColumnName("County").HasColumnType("varchar").HasMaxLength(30).IsOptional().IsUnicode(False)
            ' Latitude and longitude are kept as varchar text rather than numbers, so any
            ' arithmetic needs the strings parsed first.
            [Property](Function(x) x.Lat).HasColumnName("Lat").HasColumnType("varchar").HasMaxLength(255).IsOptional().IsUnicode(False)
            [Property](Function(x) x.Lon).HasColumnName("Lon").HasColumnType("varchar").HasMaxLength(255).IsOptional().IsUnicode(False)
            [Property](Function(x) x.Type).HasColumnName("Type").HasColumnType("varchar").HasMaxLength(12).IsOptional().IsUnicode(False)

        End Sub
    End Class

End Namespace
