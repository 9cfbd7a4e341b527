' Maps the party-name entity to the PT55PartyNames table, setting its key and the type, length and
' nullability of each column. All settings are made in the constructor, so they apply once an
' instance is added to the model builder's configurations.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
    ''' <summary>
    ''' Pt55PartyNameEntity entity configuration class
    ''' </summary>
    Public Class Pt55PartyNameEntityMap
        Inherits EntityTypeConfiguration(Of Pt55PartyNameEntity)

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.GeneratedCode)>
        Public Sub New()

            ToTable("PT55PartyNames")

            HasKey(Function(x) x.PartyId)
            ' With DatabaseGeneratedOption.None the database does not generate the key, so every
            ' new entity must already hold a unique PartyID when it is saved.
            Me.Property(Function(x) x.PartyId).HasColumnName("PartyID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.None)
            Me.Property(Function(x) x.LastName).HasColumnName("LastName").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(70)
            Me.Property(Function(x) x.FirstName).HasColumnName("FirstName").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(70)

        End Sub

    End Class

End Namespace
