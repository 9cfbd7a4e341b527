' Maps the title color entity to the TitleColors table, with a generated key, an optional code of
' up to 5 characters, an optional name of up to 30 and a nullable Active flag.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
    ''' <summary>
    ''' TitleColorEntity entity configuration class
    ''' </summary>
    Public Class TitleColorEntityMap
        Inherits EntityTypeConfiguration(Of TitleColorEntity)

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.GeneratedCode)>
        Public Sub New()

            ToTable("TitleColors")

            HasKey(Function(x) x.Id)
            ' With Identity, the database assigns ID on insert, and EF copies the generated value
            ' into the entity after saving.
            Me.Property(Function(x) x.Id).HasColumnName("ID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
            Me.Property(Function(x) x.Code).HasColumnName("Code").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(5)
            Me.Property(Function(x) x.Name).HasColumnName("Name").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(30)
            ' A null Active reads as neither true nor false.
            Me.Property(Function(x) x.Active).HasColumnName("Active").IsOptional().HasColumnType("bit")

        End Sub

    End Class

End Namespace
