' Maps the subdivision alias entity to the SubdivisionAliases table. Each row links a generated
' alias key to a required subdivision ID and optional alias text of up to 100 characters.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
    ''' <summary>
    ''' SubdivisionAliasEntity entity configuration class
    ''' </summary>
    Public Class SubdivisionAliasEntityMap
        Inherits EntityTypeConfiguration(Of SubdivisionAliasEntity)

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.GeneratedCode)>
        Public Sub New()

            ToTable("SubdivisionAliases")

            HasKey(Function(x) x.AliasId)
            Me.Property(Function(x) x.AliasId).HasColumnName("AliasID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
            ' SubdivisionID is mapped as a plain required int, and no relationship to another
            ' entity is configured in this map.
            Me.Property(Function(x) x.SubdivisionId).HasColumnName("SubdivisionID").IsRequired().HasColumnType("int")
            Me.Property(Function(x) x.AliasText).HasColumnName("AliasText").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(100)

        End Sub

    End Class

End Namespace
