Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.iDocCounty

Namespace Data.Mapping.iDocCounty
    ''' <summary>
    ''' Maps LegalEntity to Legals, a child of Documents by DocID.
    ''' </summary>
    Public Class LegalEntityMap
        Inherits EntityTypeConfiguration(Of LegalEntity)
        <ExcludeFromCodeCoverage()>
        Public Sub New()
            ' Primary Key
            Me.HasKey(Function(t) t.LegalId)

            ' Table & Column Mappings
            Me.ToTable("Legals")
            Me.Property(Function(t) t.LegalId).HasColumnName("LegalID")
            Me.Property(Function(t) t.DocumentId).HasColumnName("DocID")
        End Sub
    End Class
End Namespace
