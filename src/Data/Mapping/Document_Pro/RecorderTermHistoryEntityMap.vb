' Maps the recorder term history entity to the RecorderTermHistory table: a database-generated
' key, a required name of up to 100 characters, and a start date and an optional end date for each
' term.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
    ''' <summary>
    ''' RecorderTermHistoryEntity entity configuration class
    ''' </summary>
    Public Class RecorderTermHistoryEntityMap
        Inherits EntityTypeConfiguration(Of RecorderTermHistoryEntity)

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.GeneratedCode)>
        Public Sub New()

            ToTable("RecorderTermHistory")

            HasKey(Function(x) x.RecorderTermHistoryId)
            ' With Identity, the database assigns the key on insert, and EF copies the generated
            ' value back into the entity after saving.
            Me.Property(Function(x) x.RecorderTermHistoryId).HasColumnName("RecorderTermHistoryId").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
            Me.Property(Function(x) x.Name).HasColumnName("Name").IsRequired().IsUnicode(False).HasColumnType("varchar").HasMaxLength(100)
            Me.Property(Function(x) x.TermStart).HasColumnName("TermStart").IsRequired().HasColumnType("datetime")
            ' TermEnd may be null while TermStart may not, so a row can have a start date but no
            ' end date.
            Me.Property(Function(x) x.TermEnd).HasColumnName("TermEnd").IsOptional().HasColumnType("datetime")

        End Sub

    End Class

End Namespace
