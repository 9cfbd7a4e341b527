Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.iDocCounty

Namespace Data.Mapping.iDocCounty
    ''' <summary>
    ''' Maps DocumentClassEntity to DocClasses, a child of Documents by DocID.
    ''' </summary>
    Public Class DocumentClassEntityMap
        Inherits EntityTypeConfiguration(Of DocumentClassEntity)
        <ExcludeFromCodeCoverage()>
        Public Sub New()
            ' Primary Key
            Me.HasKey(Function(t) t.DocumentClassId)

            ' Table & Column Mappings
            Me.ToTable("DocClasses")
            Me.Property(Function(t) t.DocumentClassId).HasColumnName("DocClassID")
            Me.Property(Function(t) t.DocumentId).HasColumnName("DocID")
        End Sub
    End Class
End Namespace
