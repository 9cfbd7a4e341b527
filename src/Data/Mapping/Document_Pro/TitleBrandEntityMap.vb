' Maps the title brand entity to the TitleBrands table: a generated key, a one-character Alpha, an
' integer Code, a name of up to 30 characters and an Active flag. Every column except the key is
' optional.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
    ''' <summary>
    ''' TitleBrandEntity entity configuration class
    ''' </summary>
    Public Class TitleBrandEntityMap
        Inherits EntityTypeConfiguration(Of TitleBrandEntity)

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.GeneratedCode)>
        Public Sub New()

            ToTable("TitleBrands")

            HasKey(Function(x) x.Id)
            Me.Property(Function(x) x.Id).HasColumnName("ID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
            ' Alpha holds at most one character, so any longer string fails EF's length check on
            ' save.
            Me.Property(Function(x) x.Alpha).HasColumnName("Alpha").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(1)
            ' Code is an int column here, unlike the varchar codes in the body type, color, make
            ' and model maps.
            Me.Property(Function(x) x.Code).HasColumnName("Code").IsOptional().HasColumnType("int")
            Me.Property(Function(x) x.Name).HasColumnName("Name").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(30)
            Me.Property(Function(x) x.Active).HasColumnName("Active").IsOptional().HasColumnType("bit")

        End Sub

    End Class

End Namespace
