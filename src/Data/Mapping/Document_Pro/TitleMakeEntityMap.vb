' Maps the title make entity to the TitleMakes table, with a generated key, an optional code of up
' to 6 characters, an optional name of up to 30 and a nullable Active flag.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
    ''' <summary>
    ''' TitleMakeEntity entity configuration class
    ''' </summary>
    Public Class TitleMakeEntityMap
        Inherits EntityTypeConfiguration(Of TitleMakeEntity)

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.GeneratedCode)>
        Public Sub New()

            ToTable("TitleMakes")

            HasKey(Function(x) x.Id)
            Me.Property(Function(x) x.Id).HasColumnName("ID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
            ' Code and Name are non-Unicode varchar, so a 7-character code or a 31-character name
            ' fails EF's length validation on save.
            Me.Property(Function(x) x.Code).HasColumnName("Code").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(6)
            Me.Property(Function(x) x.Name).HasColumnName("Name").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(30)
            Me.Property(Function(x) x.Active).HasColumnName("Active").IsOptional().HasColumnType("bit")

        End Sub

    End Class

End Namespace
