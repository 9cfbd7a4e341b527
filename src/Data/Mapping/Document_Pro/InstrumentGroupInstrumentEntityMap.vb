' Maps link rows that pair an instrument group ID with an instrument ID in the
' InstrumentGroupInstruments table, keyed by their own ID column. No relationships are declared in
' this map, so from this side the two ID properties are plain scalar columns.
Imports DocuProCommon.Entities.DocumentPro
Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis

Namespace Data.Mapping.Document_Pro
    Public Class InstrumentGroupInstrumentEntityMap
        Inherits EntityTypeConfiguration(Of InstrumentGroupInstrumentEntity)
        <ExcludeFromCodeCoverage()>
        Public Sub New()
            ' Primary Key
            Me.HasKey(Function(t) t.InstrumentGroupInstrumentId)

            ' Table & Column Mappings
            Me.ToTable("InstrumentGroupInstruments")
            Me.Property(Function(t) t.InstrumentGroupInstrumentId).HasColumnName("ID")
            Me.Property(Function(t) t.InstrumentGroupId).HasColumnName("InstrumentGroupID")
            Me.Property(Function(t) t.InstrumentId).HasColumnName("InstrumentID")
        End Sub
    End Class
End Namespace
