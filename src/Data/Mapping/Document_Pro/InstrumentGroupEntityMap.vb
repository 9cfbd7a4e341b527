' Maps instrument groups to the InstrumentGroups table, whose key column is named plain ID rather
' than InstrumentGroupID.
Imports DocuProCommon.Entities.DocumentPro
Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis

Namespace Data.Mapping.Document_Pro
    Public Class InstrumentGroupEntityMap
        Inherits EntityTypeConfiguration(Of InstrumentGroupEntity)
        <ExcludeFromCodeCoverage()>
        Public Sub New()
            ' Primary Key
            Me.HasKey(Function(t) t.InstrumentGroupId)

            ' Properties
            Me.Property(Function(t) t.Name).HasMaxLength(150)
            ' Name allows 150 characters and Description 250; longer values are rejected by EF
            ' validation on save.
            Me.Property(Function(t) t.Description).HasMaxLength(250)

            ' Table & Column Mappings
            Me.ToTable("InstrumentGroups")
            Me.Property(Function(t) t.InstrumentGroupId).HasColumnName("ID")
            Me.Property(Function(t) t.Name).HasColumnName("Name")
            Me.Property(Function(t) t.Description).HasColumnName("Description")
        End Sub
    End Class
End Namespace
