Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.iDocCounty

Namespace Data.Mapping.iDocCounty
    ''' <summary>
    ''' Maps CustomFieldEntity to CustomFields, a child of Documents by DocID.
    ''' </summary>
    Public Class CustomFieldEntityMap
        Inherits EntityTypeConfiguration(Of CustomFieldEntity)
        <ExcludeFromCodeCoverage()>
        Public Sub New()
            ' Primary Key
            Me.HasKey(Function(t) t.FieldId)

            ' Table & Column Mappings
            Me.ToTable("CustomFields")
            Me.Property(Function(t) t.FieldId).HasColumnName("FieldID")
            Me.Property(Function(t) t.DocumentId).HasColumnName("DocID")
        End Sub
    End Class
End Namespace
