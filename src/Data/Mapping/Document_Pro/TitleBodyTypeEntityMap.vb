' Maps the title body type entity to the TitleBodyTypes table, with a generated key, an optional
' code of up to 6 characters, an optional name of up to 30, and two nullable flags.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
    ''' <summary>
    ''' TitleBodyTypeEntity entity configuration class
    ''' </summary>
    Public Class TitleBodyTypeEntityMap
        Inherits EntityTypeConfiguration(Of TitleBodyTypeEntity)

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.GeneratedCode)>
        Public Sub New()

            ToTable("TitleBodyTypes")

            HasKey(Function(x) x.Id)
            Me.Property(Function(x) x.Id).HasColumnName("ID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
            Me.Property(Function(x) x.Code).HasColumnName("Code").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(6)
            Me.Property(Function(x) x.Name).HasColumnName("Name").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(30)
            ' Active and UseVINCheck are nullable bits, so each may be true, false or null when
            ' read.
            Me.Property(Function(x) x.Active).HasColumnName("Active").IsOptional().HasColumnType("bit")
            ' The property is spelled UseVinCheck while the column is UseVINCheck, and
            ' HasColumnName links the two.
            Me.Property(Function(x) x.UseVinCheck).HasColumnName("UseVINCheck").IsOptional().HasColumnType("bit")

        End Sub

    End Class

End Namespace
