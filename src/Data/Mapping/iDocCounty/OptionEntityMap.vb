Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.iDocCounty

Namespace Data.Mapping.iDocCounty
    ''' <summary>
    ''' Maps the county OptionEntity to Options: one value per OptionKey.
    ''' </summary>
    Public Class OptionEntityMap
        Inherits EntityTypeConfiguration(Of OptionEntity)
        <ExcludeFromCodeCoverage()>
        Public Sub New()
            ' Primary Key
            Me.HasKey(Function(t) t.OptionId)

            ' Table & Column Mappings
            Me.ToTable("Options")
            Me.Property(Function(t) t.OptionId).HasColumnName("OptionID")
            Me.Property(Function(t) t.OptionKey).HasColumnName("OptionKey")
            Me.Property(Function(t) t.OptionValue).HasColumnName("OptionValue")
        End Sub
    End Class
End Namespace
