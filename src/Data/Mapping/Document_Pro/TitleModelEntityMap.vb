' Maps the title model entity to the TitleModels table, with a generated key, an optional code of
' up to 5 characters, an optional name of up to 40 and a nullable Active flag.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
    ''' <summary>
    ''' TitleModelEntity entity configuration class
    ''' </summary>
    Public Class TitleModelEntityMap
        Inherits EntityTypeConfiguration(Of TitleModelEntity)

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.GeneratedCode)>
        Public Sub New()

            ToTable("TitleModels")

            HasKey(Function(x) x.Id)
            Me.Property(Function(x) x.Id).HasColumnName("ID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
            Me.Property(Function(x) x.Code).HasColumnName("Code").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(5)
            ' Name allows 40 characters here, ten more than the names in the body type, brand,
            ' color and make tables, which stop at 30.
            Me.Property(Function(x) x.Name).HasColumnName("Name").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(40)
            Me.Property(Function(x) x.Active).HasColumnName("Active").IsOptional().HasColumnType("bit")

        End Sub

    End Class

End Namespace
