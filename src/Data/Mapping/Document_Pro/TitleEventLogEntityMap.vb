' Maps TitleEventLogEntity to the TitlesEventLog table, keyed by EntryId, with length caps on its
' text fields. The table name is plural, unlike the entity name, so it has to be set explicitly.
Imports System.Data.Entity.ModelConfiguration
Imports BrateNoCommon.Entities.DocumentPro
Imports System.Data.Entity

Namespace Data.Mapping.Document_Pro
Public Class TitleEventLogEntityMap
    Inherits EntityTypeConfiguration(Of TitleEventLogEntity)

    <System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
    Public Sub New()
        ' Primary Key
        Me.HasKey(Function(t) t.EntryId)

        ' Properties
        Me.Property(Function(t) t.Title) _
            .HasMaxLength(50)

        ' Details allows up to 255 characters, the largest cap in this map, so longer text
        ' overflows the declared size.
        Me.Property(Function(t) t.Details) _
            .HasMaxLength(255)

        Me.Property(Function(t) t.Workstation) _
            .HasMaxLength(50)

        ' ActionType holds at most 25 characters.
        Me.Property(Function(t) t.ActionType) _
            .HasMaxLength(25)

        ' Table & Column Mappings
        Me.ToTable("TitlesEventLog")
        Me.Property(Function(t) t.EntryId).HasColumnName("EntryID")
        Me.Property(Function(t) t.Title).HasColumnName("Title")
        Me.Property(Function(t) t.UserId).HasColumnName("UserID")
        ' EventDateTime and EntryDateTime are mapped to separate columns with matching names.
        Me.Property(Function(t) t.EventDateTime).HasColumnName("EventDateTime")
        Me.Property(Function(t) t.Details).HasColumnName("Details")
        Me.Property(Function(t) t.TitleId).HasColumnName("TitleID")
        Me.Property(Function(t) t.Workstation).HasColumnName("Workstation")
        Me.Property(Function(t) t.EntryDateTime).HasColumnName("EntryDateTime")
        Me.Property(Function(t) t.ActionType).HasColumnName("ActionType")
    End Sub
End Class
End Namespace
