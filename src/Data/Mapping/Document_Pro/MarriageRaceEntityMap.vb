' Maps the marriage race entity to the MarriageRaces table, keyed on RaceID, with Race limited to
' 50 characters and AdditionalRace and SortOrder marked required.
#Region " Imports "

Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro
Imports System.Diagnostics.CodeAnalysis

#End Region

Namespace Data.Mapping.Document_Pro

    Public Class MarriageRaceEntityMap
        Inherits EntityTypeConfiguration(Of MarriageRaceEntity)


        <ExcludeFromCodeCoverage()>
        Public Sub New()

            ' Primary Key
            Me.HasKey(Function(t) t.RaceID)

            ' Properties
            Me.Property(Function(t) t.Race).
                HasMaxLength(50)

            ' Table & Column Mappings
            Me.ToTable("MarriageRaces")

            ' Column names repeat the property names, so a rename in code leaves the table's
            ' columns unchanged.
            Me.Property(Function(t) t.RaceID).
                HasColumnName("RaceID")

            Me.Property(Function(t) t.Race).
                HasColumnName("Race")

            Me.Property(Function(t) t.Active).
                HasColumnName("Active")

            ' IsRequired makes AdditionalRace and SortOrder NOT NULL columns, and EF rejects a
            ' Nothing value for either one on save.
            Me.Property(Function(t) t.AdditionalRace).
                IsRequired().
                HasColumnName("AdditionalRace")

            Me.Property(Function(t) t.ExportValue).
                HasColumnName("ExportValue")

            Me.Property(Function(t) t.SortOrder).
                IsRequired().
                HasColumnName("SortOrder")

        End Sub

    End Class

End Namespace
