' Maps GroupEntity to the Groups table keyed by GroupID, capping Name at 150 and Description at
' 250 characters.
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
Public Class GroupEntityMap
    Inherits System.Data.Entity.ModelConfiguration.EntityTypeConfiguration(Of GroupEntity)

    <System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
    Public Sub New()

        'Primary Key
        Me.HasKey(Function(t As GroupEntity) t.GroupID)

        ' Properties
        Me.Property(Function(t As GroupEntity) t.Name).HasMaxLength(150)
        ' Neither text field is marked required, so both may be Nothing; only their length is
        ' checked.
        Me.Property(Function(t As GroupEntity) t.Description).HasMaxLength(250)

        ' Table & Column Mappings
        Me.ToTable("Groups")
        ' Explicit names equal to the property names keep the columns fixed if a property is
        ' renamed.
        Me.Property(Function(t As GroupEntity) t.GroupID).HasColumnName("GroupID")
        Me.Property(Function(t As GroupEntity) t.Name).HasColumnName("Name")
        Me.Property(Function(t As GroupEntity) t.Description).HasColumnName("Description")

    End Sub
End Class
End Namespace
