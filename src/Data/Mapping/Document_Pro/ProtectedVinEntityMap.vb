' Describes how the protected-VIN entity is stored through Entity Framework's fluent
' configuration: the constructor names the ProtectedVins table, sets the identity key and gives
' each column its SQL type, length and nullability.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
    Public Class ProtectedVinEntityMap
        Inherits EntityTypeConfiguration(Of ProtectedVinEntity)

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.DataMapping)>
        Public Sub New()
            ' Table & Column Mappings
            ToTable("ProtectedVins")
            ' ProtectedVinID is an identity column, so the database assigns it on insert and any
            ' value set on a new entity is not written.
            HasKey(Function(x) x.ProtectedVinId)
            'Primary Key
            [Property](Function(x) x.ProtectedVinId).HasColumnName("ProtectedVinID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.Identity)

            ' Properties
            [Property](Function(x) x.Vin).HasColumnName("VIN").HasColumnType("varchar").HasMaxLength(25).IsRequired().IsUnicode(False)
            ' Both date bounds are optional, so either may be null in the table.
            [Property](Function(x) x.StartDate).HasColumnName("StartDate").HasColumnType("datetime").IsOptional()
            [Property](Function(x) x.ExpirationDate).HasColumnName("ExpirationDate").HasColumnType("datetime").IsOptional()
            ' Reason allows up to 255 non-Unicode characters; a longer value fails validation on
            ' save.
            [Property](Function(x) x.Reason).HasColumnName("Reason").HasColumnType("varchar").HasMaxLength(255).IsOptional.IsUnicode(False)
            [Property](Function(x) x.UserId).HasColumnName("UserID").HasColumnType("int").IsOptional()
            [Property](Function(x) x.DateStamp).HasColumnName("DateStamp").HasColumnType("datetime").IsOptional()

        End Sub
    End Class

End Namespace
