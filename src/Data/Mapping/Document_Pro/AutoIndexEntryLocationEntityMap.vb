' Maps AutoIndexEntryLocationEntity to the AutoIndexEntryLocations table. Every column keeps its
' property's name with an ID suffix where one applies. No lengths, required flags or relationships
' are set, so EF's conventions decide those facets.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro


Namespace Data.Mapping.Document_Pro
Public Class AutoIndexEntryLocationEntityMap
    Inherits EntityTypeConfiguration(Of AutoIndexEntryLocationEntity)

    <Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
    Public Sub New()

        Me.HasKey(Function(t) t.EntryLocationId)

        Me.ToTable("AutoIndexEntryLocations")
        Me.Property(Function(t) t.EntryLocationId).HasColumnName("EntryLocationID")
        ' FieldEntryId is mapped only as a plain column; no relationship to another entity is
        ' declared in this map.
        Me.Property(Function(t) t.FieldEntryId).HasColumnName("FieldEntryID")
        ' The four edge values and FoundPage below get column names only, with no type or range
        ' set here.
        Me.Property(Function(t) t.FoundTop).HasColumnName("FoundTop")
        Me.Property(Function(t) t.FoundLeft).HasColumnName("FoundLeft")
        Me.Property(Function(t) t.FoundRight).HasColumnName("FoundRight")
        Me.Property(Function(t) t.FoundBottom).HasColumnName("FoundBottom")
        Me.Property(Function(t) t.FoundPage).HasColumnName("FoundPage")
    End Sub
End Class
End Namespace
