Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.iDocCounty

Namespace Data.Mapping.iDocCounty
    ''' <summary>
    ''' Maps AssessorNumberEntity to AssessorNumbers, a child of Documents by DocID.
    ''' </summary>
    Public Class AssessorNumberEntityMap
        Inherits EntityTypeConfiguration(Of AssessorNumberEntity)
        <ExcludeFromCodeCoverage()>
        Public Sub New()
            ' Primary Key
            Me.HasKey(Function(t) t.AssessorId)

            ' Table & Column Mappings
            Me.ToTable("AssessorNumbers")
            Me.Property(Function(t) t.AssessorId).HasColumnName("AssessorID")
            Me.Property(Function(t) t.DocumentId).HasColumnName("DocID")
        End Sub
    End Class
End Namespace
