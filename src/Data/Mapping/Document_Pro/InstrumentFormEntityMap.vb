' Maps InstrumentFormEntity to the InstrumentForms table, keyed by the pair InstrumentId and
' ReportDefinitionId, so each pair can appear only once. The order in the anonymous key type sets
' the key order, so Find takes the instrument id first.
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
Public Class InstrumentFormEntityMap
    Inherits System.Data.Entity.ModelConfiguration.EntityTypeConfiguration(Of InstrumentFormEntity)

    <System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
    Public Sub New()

        'Primary Key
        Me.HasKey(Function(t As InstrumentFormEntity) New With {t.InstrumentId, t.ReportDefinitionId})

        ' Table & Column Mappings
        Me.ToTable("InstrumentForms")
        ' The columns are spelled with an uppercase ID while the properties end in Id.
        Me.Property(Function(t As InstrumentFormEntity) t.InstrumentId).HasColumnName("InstrumentID")
        Me.Property(Function(t As InstrumentFormEntity) t.ReportDefinitionId).HasColumnName("ReportDefinitionID")

    End Sub
End Class
End Namespace
