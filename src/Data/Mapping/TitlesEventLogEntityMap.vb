' Maps TitleEventLogEntity onto the TitlesEventLog table for Entity Framework. The constructor
' first sets the key and the length limits of the text columns, then the table and every column
' name. Both groups configure the same properties. Calls on one property add to its configuration,
' so the order between the groups does not matter.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities
Imports System.Diagnostics.CodeAnalysis

Namespace Data.Mapping
    Public Class TitlesEventLogEntityMap
        Inherits EntityTypeConfiguration(Of TitleEventLogEntity)

    <ExcludeFromCodeCoverage()>
    Public Sub New()

            ' Primary Key
            HasKey(Function(t) t.EntryId)

            ' Properties
            [Property](Function(t) t.Title).HasMaxLength(50)

            [Property](Function(t) t.Details).HasMaxLength(255)

            [Property](Function(t) t.Workstation).HasMaxLength(50)

            ' ActionType holds at most 25 characters, and longer values fail Entity Framework
            ' validation on save.
            [Property](Function(t) t.ActionType).HasMaxLength(25)

            ' Table & Column Mappings
            ToTable("TitlesEventLog")
            ' EntryId has no generation option here, so Entity Framework's conventions decide
            ' whether the database generates it.
            [Property](Function(t) t.EntryId).HasColumnName("EntryID")
            [Property](Function(t) t.Title).HasColumnName("Title")
            [Property](Function(t) t.UserId).HasColumnName("UserID")
            [Property](Function(t) t.EventDateTime).HasColumnName("EventDateTime")
            [Property](Function(t) t.Details).HasColumnName("Details")
            [Property](Function(t) t.TitleId).HasColumnName("TitleID")
            [Property](Function(t) t.Workstation).HasColumnName("Workstation")
            [Property](Function(t) t.EntryDateTime).HasColumnName("EntryDateTime")
            [Property](Function(t) t.ActionType).HasColumnName("ActionType")

        End Sub
    End Class
End Namespace
