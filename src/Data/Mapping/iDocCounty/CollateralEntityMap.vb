Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.iDocCounty

Namespace Data.Mapping.iDocCounty
    ''' <summary>
    ''' Maps CollateralEntity to Collateral, a child of Documents by DocID.
    ''' </summary>
    Public Class CollateralEntityMap
        Inherits EntityTypeConfiguration(Of CollateralEntity)
        <ExcludeFromCodeCoverage()>
        Public Sub New()
            ' Primary Key
            Me.HasKey(Function(t) t.CollateralId)

            ' Table & Column Mappings
            Me.ToTable("Collateral")
            Me.Property(Function(t) t.CollateralId).HasColumnName("CollateralID")
            Me.Property(Function(t) t.DocumentId).HasColumnName("DocID")
        End Sub
    End Class
End Namespace
